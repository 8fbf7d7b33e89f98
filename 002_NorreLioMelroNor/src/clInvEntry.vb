' Gathers the lines of one inventory posting (a purchase, a sale or an adjustment) and then,
' inside the SqlTransaction the caller passes in, prices each line, moves on-hand quantity and
' value in tblInvExt and tblInv, and writes a tracking header with detail rows. The constructor
' reserves the tracking ID and reads the negative-inventory option. Add validates each line,
' expands auto-built sale items into their bill of materials, and sorts lines into an adding list
' or a removing list. uCommitJournal must run before uCommitInvTrans, and each may run once per
' instance. Neither method commits nor rolls back the transaction.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings

''' <summary>
''' Every query and update an instance issues is enlisted in TRANS. A line processed later in the
''' same posting therefore sees the stock left by lines processed earlier, and a rollback by the
''' caller undoes everything the instance wrote.
''' </summary>
Friend Class clInvEntry

    'This class was designed to represent a complete inventory transaction.
    'This transaction serves to commit entires to not just the inventory
    'file, but also the actual journal and inventory tracking.  Inventory
    'Controller will be responsible for validating all records.
    Private TRANS As SqlTransaction
    ''' <summary>
    ''' Fixed at construction. Add uses it to choose a list for each sign of quantity, to reject
    ''' selling prices outside sales and to reject specified values inside them. Both commit methods
    ''' branch on it to pick the amounts, the tblInv summary columns and the layout of the tracking
    ''' rows.
    ''' </summary>
    Private EntryType As InvEntryType
    ''' <summary>
    ''' Written as the transaction date of the tracking header and as the last purchase or last sale
    ''' date on the item in tblInv. The header's record date comes from Date.Today instead.
    ''' </summary>
    Private dteJournalDate As Date
    ''' <summary>
    ''' Holds lines that lower stock at their location: sales, kit components of sales, purchase
    ''' returns and negative adjustments. Add flips a negative quantity before filing a line here,
    ''' so the commit code subtracts Qty and treats a credit to the asset as the normal case.
    ''' </summary>
    Private RemovingEntries As cl_RemovingEntries
    ''' <summary>
    ''' Holds lines that raise stock: purchases, customer returns and positive adjustments.
    ''' uCommitJournal processes this list before RemovingEntries, so a receipt of a part in the
    ''' same posting is valued and written before that part's issues read the on-hand figures.
    ''' </summary>
    Private AddingEntries As cl_AddingEntries

    ''' <summary>
    ''' Set at the very end of uCommitJournal, after both passes finish. An exception partway leaves
    ''' it False while earlier stock updates sit in TRANS. uCommitInvTrans refuses to run until it
    ''' is True, and uCommitJournal refuses a second run once it is.
    ''' </summary>
    Private m_JournalCommitted As Boolean = False
    ''' <summary>
    ''' Blocks a second uCommitInvTrans, which would otherwise insert another header with the same
    ''' lngInvTrackID and a duplicate set of detail rows.
    ''' </summary>
    Private m_InvTransCommitted As Boolean = False

    ''' <summary>
    ''' Filled once by the constructor and then written unchanged into the tracking header and into
    ''' every detail row. InvTrackingID returns it, so a caller can read the ID before anything has
    ''' been inserted.
    ''' </summary>
    Private m_InvTrackID As Long = 0

    ''' <summary>
    ''' Overwritten by the constructor from tblCoOpts. uCommitJournal reads it only for a removing
    ''' stock line whose on-hand quantity would drop below zero.
    ''' </summary>
    Private blnAllowNegInv As Boolean = True


    ''' <summary>
    ''' Keeps the caller's transaction for every later command and runs two queries in it straight
    ''' away, so TRANS must be open when the object is created. JournalDate is kept for the header
    ''' and for the tblInv date columns.
    ''' </summary>
    Friend Sub New(ByRef ActiveTrans As SqlTransaction, ByVal CurrentEntryType As InvEntryType, ByVal JournalDate As Date)

        TRANS = ActiveTrans
        EntryType = CurrentEntryType
        ' Both lists start empty, and Add is the only code here that fills them.
        RemovingEntries = New cl_RemovingEntries
        AddingEntries = New cl_AddingEntries
        dteJournalDate = JournalDate

        ' MAX + 1, with ISNULL turning an empty tblInvTracking into ID 1. The ID is only held in
        ' memory here. No row is written until uCommitInvTrans, which uses it for the header and
        ' for every detail row. UPDLOCK and HOLDLOCK make another posting wait for this
        ' transaction to end before it reads the next ID, so no two postings get the same one.
        Dim trackingIDCmd As New SqlCommand("SELECT ISNULL(MAX(lngInvTrackID),0) + 1 FROM tblInvTracking WITH (UPDLOCK, HOLDLOCK)", cn)
        ' Each command in this class sets Transaction to TRANS. SqlClient throws
        ' InvalidOperationException when a command runs without the pending local transaction of
        ' its connection.
        trackingIDCmd.Transaction = TRANS
        m_InvTrackID = CLng(trackingIDCmd.ExecuteScalar)

        ' The query has no WHERE clause, so the option comes from whichever first row
        ' ExecuteScalar returns.
        Dim negInvCmd As New SqlCommand("SELECT bitNegInv FROM tblCoOpts", cn)
        negInvCmd.Transaction = TRANS
        ' If tblCoOpts has no row, ExecuteScalar returns Nothing, CType turns that into False, and
        ' removals past zero are then refused. A NULL bitNegInv makes CType throw
        ' InvalidCastException instead.
        Me.blnAllowNegInv = CType(negInvCmd.ExecuteScalar, Boolean)

    End Sub

    ''' <summary>
    ''' Checks one caller line, looks up the item's type and auto-build flag, and files the line, or
    ''' the components of an auto-built sale item, into AddingEntries or RemovingEntries. Only
    ''' SELECTs run here; nothing is written. Example: in a purchase, Quantity -5 with value -60
    ''' becomes Qty 5 and SpecifiedValue 60 in RemovingEntries, while Quantity 5 goes unchanged into
    ''' AddingEntries.
    ''' </summary>
    Friend Sub Add(ByVal PartNumber As String, _
                            ByVal Location As String, _
                            ByVal Quantity As Decimal, _
                            ByVal LineNumber As Integer, _
                            Optional ByVal SpecifyValue As Boolean = False, _
                            Optional ByVal SpecifiedValueWithoutTax As Decimal = 0, _
                            Optional ByVal PurchTransBuyUnitCost As Decimal = 0, _
                            Optional ByVal SellingPriceWithoutTax As Decimal = 0)

        'If SpecifyValue is used, positive quantity must be paired with positive value
        'and vise-versa.  (Value doesn't multiply out negatively)

        'No account numbers are confirmed.

        Dim tmpEntryLine As clInvEntryLine

        ' Len of Nothing is 0 in VB, so a missing part number or location is rejected the same way
        ' as an empty one.
        If Len(PartNumber) = 0 Then
            Throw New ArgumentException("Inventory Controller expected Item Number which was not provided.")
        End If
        If Len(Location) = 0 Then
            Throw New ArgumentException("Inventory Controller expected Inventory Location which was not provided.")
        End If
        ' Zero is refused because the sign of Quantity picks the list, and a specified-value line
        ' later divides SpecifiedValue by Qty.
        If Quantity = 0 Then
            Throw New ArgumentException("Inventory Controller can't process lines with zero quantity.")
        End If
        ' Positive line numbers are copied into intLineNo of the tracking detail rows. Components
        ' expanded from an auto-built item share their parent's number.
        If LineNumber <= 0 Then
            Throw New ArgumentException("Inventory Controller can't process lines with line number less than or equal to zero.")
        End If
#Region " Validate Value "
        ' Sales lines may not carry a specified value. A zero value passes the sign test for
        ' either sign of quantity, so Quantity 4 with value 0 is accepted, while Quantity 4 with
        ' value -10 throws.
        If SpecifyValue = True Then
            If EntryType = InvEntryType.Sales Then
                'Just in case I ever write a bug in the other modules ^_^
                Throw New ArgumentException("Inventory Controller Error: Sales module cannot specify value.")
            End If
            'Validate value.  If value and Quantity are the opposite signs
            'then we got a problem.
            If Quantity > 0 And SpecifiedValueWithoutTax < 0 Then
                Throw New ArgumentException("Inventory Controller can't process lines with value less than zero and qty greater than zero.")
            ElseIf Quantity < 0 And SpecifiedValueWithoutTax > 0 Then
                Throw New ArgumentException("Inventory Controller can't process lines with value greater than zero and qty less than zero.")
            End If
        End If
#End Region

        ' Selling price follows the same sign rule, and then any nonzero price outside sales
        ' throws, so purchase and adjustment lines arrive with SellingPrice 0. A sale of Quantity
        ' -2 at price -30 is a return and passes; Quantity -2 at price 30 throws.
        If (Quantity > 0) And (SellingPriceWithoutTax < 0) Then
            Throw New ArgumentException("Inventory Controller can't process lines with selling price less than zero and qty greater than zero.")
        ElseIf (Quantity < 0) And (SellingPriceWithoutTax > 0) Then
            Throw New ArgumentException("Inventory Controller can't process lines with selling price greater than zero and qty less than zero.")
        End If
        If (SellingPriceWithoutTax <> 0) And (EntryType <> InvEntryType.Sales) Then
            Throw New ArgumentException("Inventory Controller can't process lines with selling price in non-sales transaction.")
        End If

        tmpEntryLine = New clInvEntryLine
        tmpEntryLine.PartNumber = PartNumber
        tmpEntryLine.Location = Location
        tmpEntryLine.Qty = Quantity
        tmpEntryLine.LineNo = LineNumber
        tmpEntryLine.SpecifyValue = SpecifyValue
        ' Math.Round to two places rounds half to even by default, so 12.345 becomes 12.34 and
        ' 12.355 becomes 12.36. BuyUnitCost and SellingPrice are stored at full precision.
        tmpEntryLine.SpecifiedValue = Math.Round(SpecifiedValueWithoutTax, 2)
        tmpEntryLine.BuyUnitCost = PurchTransBuyUnitCost
        tmpEntryLine.SellingPrice = SellingPriceWithoutTax

        'We must always do this.
        Dim PartQueryCmd As New SqlCommand("SELECT intType, bitAutoBuild FROM tblInv WHERE strPartNumber = @SQPartNumber", cn)
        ' The item row supplies the type and the auto-build flag. A part number missing from
        ' tblInv throws InventoryNotFoundException before the line is kept.
        PartQueryCmd.Transaction = TRANS

        PartQueryCmd.Parameters.AddWithValue("@SQPartNumber", tmpEntryLine.PartNumber)

        Using PartQueryReader As SqlDataReader = PartQueryCmd.ExecuteReader
            ' HasRows is checked before Read, so an unknown part raises the named exception rather
            ' than failing on the column reads.
            If PartQueryReader.HasRows = False Then
                Throw New InventoryNotFoundException("Part: " & tmpEntryLine.PartNumber)
            End If
            PartQueryReader.Read()
            ' intType is cast straight to the enum, so an undefined code still converts; it is
            ' stopped by the type check further down.
            tmpEntryLine.Type = CType(PartQueryReader(0), mEnums.PL_InvItemType)
            ' Auto-build applies only to stock items. For a service or cost item the bitAutoBuild
            ' column is not read at all, so a NULL there does not break the cast.
            If tmpEntryLine.Type = mEnums.PL_InvItemType.Stock Then
                tmpEntryLine.AutoBuild = CType(PartQueryReader(1), Boolean)
            Else
                tmpEntryLine.AutoBuild = False
            End If
            PartQueryReader.Close()
        End Using

        ' An auto-built item's own revenue account is read here, because its BOM components
        ' below inherit it, so the kit's revenue goes to the kit's account set.
        If tmpEntryLine.AutoBuild Then
            Dim RevAcctCmd As New SqlCommand("SELECT tblAccountSets.intGLRevenue FROM tblAccountSets INNER JOIN tblInv ON tblAccountSets.strAcctSet = tblInv.strAcctSet WHERE tblInv.strPartNumber = @SQPartNumber", cn)
            RevAcctCmd.Transaction = TRANS
            RevAcctCmd.Parameters.AddWithValue("@SQPartNumber", tmpEntryLine.PartNumber)
            ' CInt of Nothing is 0, so when the join finds no account set, RevenueAccount stays 0
            ' and uCommitJournal later uses each component's own revenue account. A NULL
            ' intGLRevenue makes CInt throw InvalidCastException.
            tmpEntryLine.RevenueAccount = CInt(RevAcctCmd.ExecuteScalar)
        End If

        ' This check runs after the auto-build lookups, so an unknown type code still costs those
        ' queries before the ArgumentException. Only stock, service and cost items go further.
        Select Case tmpEntryLine.Type
            Case mEnums.PL_InvItemType.Stock, mEnums.PL_InvItemType.Service, mEnums.PL_InvItemType.Cost

            Case Else
                Throw New ArgumentException("An unknown item type was passed into the inventory transaction.")
        End Select

        Dim mcolReplacementParts As Collection
        ' Serves as the 1-based index into the VB Collection of components built below.
        Dim intholder As Integer  'Be sure to use CType when assigning things to this
        Dim blnFirstItem As Boolean

        Select Case EntryType
            Case InvEntryType.Sales
                ' A negative quantity on a sale is a customer return. Quantity and selling price
                ' are both flipped to positive, and the line or its components go to AddingEntries
                ' so the stock comes back. For example, Quantity -2 at price -30 becomes Qty 2 and
                ' SellingPrice 30.
                If Quantity < 0 Then 'inventory returned by customer
                    tmpEntryLine.Qty *= -1
                    tmpEntryLine.SellingPrice *= -1
                    If tmpEntryLine.AutoBuild Then
                        mcolReplacementParts = New Collection
                        blnFirstItem = True

                        ' Each bill-of-materials row names a component, a quantity per kit and the
                        ' location it is drawn from. A kit with no rows throws
                        ' NoBillOfMaterialsException rather than posting nothing.
                        Dim GetMaterialsCmd As New SqlCommand("SELECT strPartItemNumber, intQtyToUse, strLocName FROM tblInvBOM WHERE strPartNumber = @SQPart", cn)
                        GetMaterialsCmd.Transaction = TRANS

                        GetMaterialsCmd.Parameters.AddWithValue("@SQPart", tmpEntryLine.PartNumber)
                        Using GetMaterialsReader As SqlDataReader = GetMaterialsCmd.ExecuteReader
                            If GetMaterialsReader.HasRows = False Then
                                Throw New NoBillOfMaterialsException("Part: " & tmpEntryLine.PartNumber)
                            End If
                            Do While GetMaterialsReader.Read
                                Dim tmpMaterial As New clInvEntryLine
                                tmpMaterial.PartNumber = CType(GetMaterialsReader(0), String)
                                ' Location comes from the BOM row, not from the line the caller
                                ' passed. Components therefore move at their own BOM locations,
                                ' and the Location argument of an auto-built sale line is only
                                ' checked for being non-empty.
                                tmpMaterial.Location = CType(GetMaterialsReader(2), String)
                                ' Component quantity is per-kit usage times the kit quantity,
                                ' rounded to two places. Returning 3 kits that use 2.5 of a
                                ' component gives 7.5 of that component.
                                tmpMaterial.Qty = Math.Round(CType(GetMaterialsReader(1), Decimal) * tmpEntryLine.Qty, 2)
                                tmpMaterial.LineNo = tmpEntryLine.LineNo
                                ' Only the first component the reader returns carries the kit's
                                ' selling price; the rest get 0, so the line's revenue is counted
                                ' once. A kit returned at 90 with three components gives 90, 0 and
                                ' 0.
                                If blnFirstItem = True Then
                                    tmpMaterial.SellingPrice = tmpEntryLine.SellingPrice
                                    blnFirstItem = False
                                Else
                                    tmpMaterial.SellingPrice = 0
                                End If
                                mcolReplacementParts.Add(tmpMaterial)
                            Loop
                            ' The rows are buffered into a Collection and the reader is closed
                            ' before the per-component type queries run. A SqlConnection without
                            ' multiple active result sets cannot open a second reader while one is
                            ' still open.
                            GetMaterialsReader.Close()
                        End Using

                        'get materials returned to inventory
                        For intholder = 1 To mcolReplacementParts.Count
                            Dim tmpEntryLine2 As clInvEntryLine = mcolReplacementParts(intholder)
                            ' Each component's type is looked up separately. A component missing
                            ' from tblInv throws InventoryNotFoundException, and any non-stock
                            ' component throws ArgumentException, so only stock items enter the
                            ' list.
                            Dim InvInfoCmd As SqlCommand = New SqlCommand("SELECT intType FROM tblInv WHERE strPartNumber = @SQPartNumber", cn)
                            InvInfoCmd.Transaction = TRANS
                            InvInfoCmd.Parameters.AddWithValue("@SQPartNumber", tmpEntryLine2.PartNumber)

                            Using InvInfoReader As SqlDataReader = InvInfoCmd.ExecuteReader
                                If Not InvInfoReader.HasRows Then
                                    Throw New InventoryNotFoundException("Part: " & tmpEntryLine2.PartNumber)
                                End If
                                InvInfoReader.Read()
                                tmpEntryLine2.Type = CType(InvInfoReader(0), mEnums.PL_InvItemType)
                                InvInfoReader.Close()
                            End Using

                            Select Case tmpEntryLine2.Type
                                Case mEnums.PL_InvItemType.Stock
                                    tmpEntryLine2.RevenueAccount = tmpEntryLine.RevenueAccount
                                Case Else
                                    Throw New ArgumentException("Service Items are not allowed in bill of materials lists.")
                            End Select
                            ' The components replace the kit. The kit's own part number is not
                            ' added, so its tblInvExt row is left unchanged and stock moves on the
                            ' component parts instead.
                            AddingEntries.Add(tmpEntryLine2)
                        Next
                    Else
                        ' A plain returned line keeps the location the caller gave, which is where
                        ' the stock comes back.
                        AddingEntries.Add(tmpEntryLine)
                    End If
                Else
                    ' A positive sale removes stock. An auto-built item is expanded exactly as for
                    ' a return, from the unflipped positive quantity, and its components go to
                    ' RemovingEntries.
                    If tmpEntryLine.AutoBuild Then
                        Dim mcolReplacementParts2 As New Collection
                        Dim blnFirstItem2 As Boolean = True
                        Dim GetMaterialsCmd As New SqlCommand("SELECT strPartItemNumber, intQtyToUse, strLocName FROM tblInvBOM WHERE strPartNumber = @SQPart", cn)
                        GetMaterialsCmd.Transaction = TRANS
                        GetMaterialsCmd.Parameters.AddWithValue("@SQPart", tmpEntryLine.PartNumber)
                        Using GetMaterialsReader As SqlDataReader = GetMaterialsCmd.ExecuteReader
                            If GetMaterialsReader.HasRows = False Then
                                Throw New NoBillOfMaterialsException("Part: " & tmpEntryLine.PartNumber)
                            End If

                            Do While GetMaterialsReader.Read
                                Dim tmpMaterial As New clInvEntryLine
                                tmpMaterial.PartNumber = CType(GetMaterialsReader(0), String)
                                tmpMaterial.Location = CType(GetMaterialsReader(2), String)
                                ' Same formula as for returns. Selling 4 kits that use 0.5 each
                                ' removes 2. A per-kit usage of 0.004 on one kit rounds to 0 and
                                ' yields a zero-quantity removing line.
                                tmpMaterial.Qty = Math.Round(CType(GetMaterialsReader(1), Decimal) * tmpEntryLine.Qty, 2)
                                tmpMaterial.LineNo = tmpEntryLine.LineNo
                                If blnFirstItem2 = True Then
                                    tmpMaterial.SellingPrice = tmpEntryLine.SellingPrice
                                    blnFirstItem2 = False
                                Else
                                    tmpMaterial.SellingPrice = 0
                                End If

                                mcolReplacementParts2.Add(tmpMaterial)
                            Loop
                            GetMaterialsReader.Close()
                        End Using

                        For intholder = 1 To mcolReplacementParts2.Count
                            Dim tmpEntryLine2 As clInvEntryLine = mcolReplacementParts2(intholder)
                            Dim InvInfoCmd As SqlCommand = New SqlCommand("SELECT intType FROM tblInv WHERE strPartNumber = @SQPartNumber", cn)
                            InvInfoCmd.Transaction = TRANS
                            InvInfoCmd.Parameters.AddWithValue("@SQPartNumber", tmpEntryLine2.PartNumber)

                            Using InvInfoReader As SqlDataReader = InvInfoCmd.ExecuteReader
                                If Not InvInfoReader.HasRows Then
                                    Throw New InventoryNotFoundException("Part: " & tmpEntryLine2.PartNumber)
                                End If
                                InvInfoReader.Read()
                                tmpEntryLine2.Type = CType(InvInfoReader(0), mEnums.PL_InvItemType)
                                InvInfoReader.Close()
                            End Using

                            Select Case tmpEntryLine2.Type
                                Case mEnums.PL_InvItemType.Stock

                                    ' As in the return branch, only stock components are accepted,
                                    ' and each takes the kit's revenue account.
                                    tmpEntryLine2.RevenueAccount = tmpEntryLine.RevenueAccount
                                Case Else
                                    Throw New ArgumentException("Service Items are not allowed in bill of materials lists.")
                            End Select

                            ' Each component becomes a separate removing line carrying the kit's
                            ' line number. The tracking detail then gets one row per component and
                            ' none for the kit.
                            RemovingEntries.Add(tmpEntryLine2)
                        Next

                    Else
                        ' A plain sale line goes to RemovingEntries as given, with its positive
                        ' quantity and selling price.
                        RemovingEntries.Add(tmpEntryLine)
                    End If
                End If

            ' Purchases and adjustments do not expand auto-built items; the item itself is posted.
            ' A negative quantity here is a purchase return and goes to RemovingEntries with
            ' quantity and specified value both flipped positive.
            Case InvEntryType.Purchases
                'If quantity is less then zero, move it into the removing entries collection
                If Quantity < 0 Then
                    'In purchases, if the qty < 0, then this indicates a return to supplier
                    tmpEntryLine.Qty *= -1
                    ' Flipping the already-rounded specified value keeps it the same sign as Qty.
                    ' The removal pricing relies on this when it compares SpecifiedValue with
                    ' OnHandValue.
                    tmpEntryLine.SpecifiedValue *= -1
                    RemovingEntries.Add(tmpEntryLine)
                Else    'Else if the quantity >=0 then move it into the adding entries collection
                    ' Zero quantity was rejected earlier, so this branch receives only positive
                    ' quantities.
                    AddingEntries.Add(tmpEntryLine)
                End If
            ' Adjustments follow the purchase rule exactly. The commit methods differ for them
            ' only in which tblInv columns and tracking fields they touch, and in refusing service
            ' and cost items.
            Case InvEntryType.Adjustments
                If Quantity < 0 Then
                    tmpEntryLine.Qty *= -1
                    tmpEntryLine.SpecifiedValue *= -1
                    RemovingEntries.Add(tmpEntryLine)
                Else
                    AddingEntries.Add(tmpEntryLine)
                End If

            ' Any other entry type stops here, so the lists hold lines only for the three known
            ' types.
            Case Else
                Throw New ArgumentException("Inventory Controller was passed unknown entry type.")
        End Select

    End Sub

    ''' <summary>
    ''' Runs two passes, first over AddingEntries and then over RemovingEntries. For each line it
    ''' fills in accounts and the on-hand quantity and value, then sets asset, expense, variance and
    ''' revenue amounts with their debit or credit flags and applies them to tblInvExt and tblInv.
    ''' The amounts stay on the line objects, where uCommitInvTrans and readers of the entry
    ''' properties pick them up. An exception leaves earlier updates inside TRANS, so the caller has
    ''' to roll the transaction back.
    ''' </summary>
    Friend Sub uCommitJournal()

        If m_JournalCommitted = True Then
            ' The guard makes a second call throw before any stock is touched again, so quantities
            ' and values are not applied twice.
            Throw New InvalidOperationException("Inventory Journal has already been committed.")
        End If

        'First entry is checking
        For intCounter As Integer = 0 To AddingEntries.Count - 1
            'Fill missing values into item line object.
            Select Case AddingEntries.Entry(intCounter).Type
                ' Stock lines need the location's on-hand quantity and value plus the item's
                ' account set. Because of the inner joins, a part with no tblInvExt row for this
                ' location, or with no account set, throws InventoryNotFoundException.
                Case mEnums.PL_InvItemType.Stock
                    'Get stock information.  This is for the addition of inventory
                    Dim InvQueryCmdAdd As New SqlCommand("SELECT tblInvExt.decOnHand, tblInvExt.decValue, tblAccountSets.intGLAsset, tblAccountSets.intGLRevenue, tblAccountSets.intGLExpCOGS, tblAccountSets.intGLVariance, tblInv.decLastPPUnit, tblInv.decBuyToStock FROM tblAccountSets INNER JOIN tblInv ON tblAccountSets.strAcctSet = tblInv.strAcctSet INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber WHERE (tblInv.strPartNumber = @SQNumber) AND (tblInvExt.strLocName = @SQLocation)", cn)
                    InvQueryCmdAdd.Transaction = TRANS
                    InvQueryCmdAdd.Parameters.AddWithValue("@SQNumber", AddingEntries.Entry(intCounter).PartNumber).SqlDbType = SqlDbType.NVarChar
                    InvQueryCmdAdd.Parameters.AddWithValue("@SQLocation", AddingEntries.Entry(intCounter).Location).SqlDbType = SqlDbType.NVarChar

                    ' CommandBehavior.SingleRow asks the provider for one row. If part and
                    ' location matched more than one row, only the first would be used.
                    Using InvQueryAdd As SqlDataReader = InvQueryCmdAdd.ExecuteReader(CommandBehavior.SingleRow)
                        If InvQueryAdd.HasRows = False Then
                            Throw New InventoryNotFoundException("Part: " & AddingEntries.Entry(intCounter).PartNumber)
                        End If

                        InvQueryAdd.Read()
                        ' These reads run after the UPDATEs of earlier lines in TRANS. A second
                        ' line for the same part and location therefore starts from the on-hand
                        ' and value the first line left.
                        AddingEntries.Entry(intCounter).OnHandQty = CDec(InvQueryAdd(0))  'tblInvExt.decOnHand
                        AddingEntries.Entry(intCounter).OnHandValue = CDec(InvQueryAdd(1))    'tblInvExt.decValue
                        AddingEntries.Entry(intCounter).AssetAccount = CInt(InvQueryAdd(2))
                        ' A revenue account already inherited from an auto-built kit is kept. Only
                        ' a line with RevenueAccount 0 takes the item's own.
                        If AddingEntries.Entry(intCounter).RevenueAccount = 0 Then
                            AddingEntries.Entry(intCounter).RevenueAccount = CInt(InvQueryAdd(3))
                        End If
                        AddingEntries.Entry(intCounter).ExpenseAccount = CInt(InvQueryAdd(4))
                        AddingEntries.Entry(intCounter).VarianceAccount = CInt(InvQueryAdd(5))
                        ' Last purchase price per buying unit, divided by stock units per buying
                        ' unit and rounded to two places: 24.00 with 12 stock units per buying
                        ' unit gives 2.00 a unit. A decBuyToStock of 0 makes the Decimal division
                        ' throw DivideByZeroException.
                        AddingEntries.Entry(intCounter).LPPPerStockUnit = Math.Round(CDec(InvQueryAdd(6)) / CDec(InvQueryAdd(7)), 2)

                        InvQueryAdd.Close()
                    End Using

                    'See if accounts are operating accounts or not.
                    AddingEntries.Entry(intCounter).RevenueAccountIsOperating = IsOperating(AddingEntries.Entry(intCounter).RevenueAccount)
                    ' Each IsOperating call runs its own query in TRANS. The flags are later
                    ' written to bitIsOpRev, bitIsOpExpC and bitIsOpExpV on the tracking detail
                    ' row.
                    AddingEntries.Entry(intCounter).ExpenseAccountIsOperating = IsOperating(AddingEntries.Entry(intCounter).ExpenseAccount)
                    AddingEntries.Entry(intCounter).VarianceAccountIsOperating = IsOperating(AddingEntries.Entry(intCounter).VarianceAccount)

                ' Service items have no stock row, so only the revenue and cost-of-sales accounts
                ' are read. Asset and variance accounts and the variance flag are not set here.
                Case mEnums.PL_InvItemType.Service
                    Dim ServiceQueryAddCmd As New SqlCommand("SELECT intGLRevenue,intGLExpCOGS FROM tblAccountSets WHERE strAcctSet IN (SELECT strAcctSet FROM tblInv WHERE strPartNumber = @SQPart)", cn)
                    ServiceQueryAddCmd.Parameters.AddWithValue("@SQPart", AddingEntries.Entry(intCounter).PartNumber).SqlDbType = SqlDbType.NVarChar
                    ServiceQueryAddCmd.Transaction = TRANS

                    Using ServiceInfoAdd As SqlDataReader = ServiceQueryAddCmd.ExecuteReader(CommandBehavior.SingleRow)
                        If ServiceInfoAdd.HasRows = False Then
                            Throw New InventoryNotFoundException("Part: " & AddingEntries.Entry(intCounter).PartNumber)
                        End If

                        ServiceInfoAdd.Read()
                        AddingEntries.Entry(intCounter).RevenueAccount = CInt(ServiceInfoAdd(0))
                        AddingEntries.Entry(intCounter).ExpenseAccount = CInt(ServiceInfoAdd(1))

                        ServiceInfoAdd.Close()
                    End Using

                    AddingEntries.Entry(intCounter).RevenueAccountIsOperating = IsOperating(AddingEntries.Entry(intCounter).RevenueAccount)
                    AddingEntries.Entry(intCounter).ExpenseAccountIsOperating = IsOperating(AddingEntries.Entry(intCounter).ExpenseAccount)
                Case mEnums.PL_InvItemType.Cost
                    ' ISNULL turns a NULL expense account into 0, and a missing tblInv row gives
                    ' Nothing, which CInt also turns into 0, so both cases throw. Cost items book
                    ' revenue and expense to this one account.
                    Dim CostQueryCmdAdd As New SqlCommand("SELECT ISNULL(intExpAcct,0) FROM tblInv WHERE strPartNumber = @SQPartNumber", cn)
                    CostQueryCmdAdd.Transaction = TRANS
                    CostQueryCmdAdd.Parameters.AddWithValue("@SQPartNumber", AddingEntries.Entry(intCounter).PartNumber)
                    Dim intCostAcct As Integer = CInt(CostQueryCmdAdd.ExecuteScalar)
                    If intCostAcct = 0 Then
                        Throw New InventoryNotFoundException("Expense Account not found for item: " & AddingEntries.Entry(intCounter).PartNumber)
                    End If
                    AddingEntries.Entry(intCounter).RevenueAccount = intCostAcct
                    AddingEntries.Entry(intCounter).ExpenseAccount = intCostAcct

                    'See if accounts are operating accounts or not.
                    AddingEntries.Entry(intCounter).RevenueAccountIsOperating = IsOperating(AddingEntries.Entry(intCounter).RevenueAccount)
                    AddingEntries.Entry(intCounter).ExpenseAccountIsOperating = IsOperating(AddingEntries.Entry(intCounter).ExpenseAccount)
            End Select

            'Get our debits and credits in order
            Select Case AddingEntries.Entry(intCounter).Type
                Case mEnums.PL_InvItemType.Stock
                    ' A location whose recorded value is already negative throws before this
                    ' line's amounts are set. Lines processed before it have already been written
                    ' in TRANS.
                    If AddingEntries.Entry(intCounter).OnHandValue < 0 Then
                        Throw New InventoryUnbalancedException("Cannot adjust stock while stock VALUE is in the negatives. Item Number: " & AddingEntries.Entry(intCounter).PartNumber)
                    ElseIf EntryType = InvEntryType.Sales Then
                        'Sales is always different.
                        AddingEntries.Entry(intCounter).AmountRevenue = AddingEntries.Entry(intCounter).SellingPrice
                        ' A stock line in the adding list of a sale is a customer return, so its
                        ' selling price is booked as a revenue debit.
                        AddingEntries.Entry(intCounter).AmountRevenueIsCredit = False
                    End If
                    Dim decUnitConversion As Decimal
                    Dim decUsableVaue As Decimal
                    ' With SpecifyValue, the caller's value is the total and the unit cost is
                    ' derived from it: 125.00 for 10 units gives 12.50 a unit.
                    If AddingEntries.Entry(intCounter).SpecifyValue = True Then
                        'Indicates end output
                        decUnitConversion = (AddingEntries.Entry(intCounter).SpecifiedValue / AddingEntries.Entry(intCounter).Qty)
                        decUsableVaue = AddingEntries.Entry(intCounter).SpecifiedValue
                    Else
                        'Indicates raw materials and purchases.
                        If AddingEntries.Entry(intCounter).OnHandQty > 0 Then
                            ' Otherwise the line is priced at the location's average cost: 40 on
                            ' hand worth 200.00 gives 5.00 a unit, so adding 10 is worth 50.00.
                            ' With zero or less on hand no average can be taken, and
                            ' LPPPerStockUnit is used instead.
                            decUnitConversion = AddingEntries.Entry(intCounter).OnHandValue / AddingEntries.Entry(intCounter).OnHandQty
                        Else
                            'This item will always be average costed. Specified cost in purchases is no longer used for inventory
                            decUnitConversion = AddingEntries.Entry(intCounter).LPPPerStockUnit
                        End If
                        ' The unit figure is not rounded before multiplying; only the product is.
                        ' Adding 7 units to 30 on hand worth 200.00 gives 46.666..., which becomes
                        ' 46.67 below.
                        decUsableVaue = decUnitConversion * AddingEntries.Entry(intCounter).Qty
                    End If

                    ' Rounded to cents once here. The non-sales branches below either post this
                    ' figure whole to one side or split it into two parts that sum to it.
                    decUsableVaue = Math.Round(decUsableVaue, 2)

                    'First, calculate usable value
                    If (AddingEntries.Entry(intCounter).OnHandQty + AddingEntries.Entry(intCounter).Qty) <= 0 Then
                        'Expense item
                        If EntryType <> InvEntryType.Sales Then
                            'Record variance
                            AddingEntries.Entry(intCounter).AmountExp = decUsableVaue
                            AddingEntries.Entry(intCounter).AmountExpIsCredit = False
                        End If
                    ElseIf AddingEntries.Entry(intCounter).OnHandQty >= 0 Then
                        'Asset item
                        If EntryType <> InvEntryType.Sales Then
                            AddingEntries.Entry(intCounter).AmountAsset = decUsableVaue
                            AddingEntries.Entry(intCounter).AmountAssetIsCredit = False
                        Else
                            AddingEntries.Entry(intCounter).AmountAsset = decUsableVaue
                            AddingEntries.Entry(intCounter).AmountAssetIsCredit = False
                            AddingEntries.Entry(intCounter).AmountExp = decUsableVaue
                            AddingEntries.Entry(intCounter).AmountExpIsCredit = True
                        End If
                    Else
                        ' Stock was negative but ends positive, so the part of the receipt that
                        ' fills the shortfall is priced on its own. With 4 short and 10 received
                        ' at 5.00, the variance is 20.00; a non-sale debits asset 30.00 and
                        ' expense 20.00, while a sale return debits asset 30.00 and credits
                        ' expense 30.00.
                        Dim decVariance As Decimal = Math.Round((AddingEntries.Entry(intCounter).OnHandQty * -1) * decUnitConversion, 2)

                        If EntryType <> InvEntryType.Sales Then
                            AddingEntries.Entry(intCounter).AmountAsset = decUsableVaue - decVariance
                            AddingEntries.Entry(intCounter).AmountAssetIsCredit = False
                            AddingEntries.Entry(intCounter).AmountExp = decVariance
                            AddingEntries.Entry(intCounter).AmountExpIsCredit = False
                        Else
                            AddingEntries.Entry(intCounter).AmountAsset = decUsableVaue - decVariance
                            AddingEntries.Entry(intCounter).AmountAssetIsCredit = False
                            AddingEntries.Entry(intCounter).AmountExp = decUsableVaue - decVariance
                            AddingEntries.Entry(intCounter).AmountExpIsCredit = True
                        End If
                        'Asset/expense item
                    End If
                    'and now to update inventory.
                    Dim UpdateInvCmd As New SqlCommand("UPDATE tblInvExt SET decAvail = decAvail + @SQAvail, decOnHand = decOnHand + @SQOH,decValue = decValue + @SQVal WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", cn)
                    UpdateInvCmd.Transaction = TRANS

                    UpdateInvCmd.Parameters.Clear()
                    UpdateInvCmd.Parameters.AddWithValue("@SQAvail", AddingEntries.Entry(intCounter).Qty)
                    UpdateInvCmd.Parameters.AddWithValue("@SQOH", AddingEntries.Entry(intCounter).Qty)
                    UpdateInvCmd.Parameters.AddWithValue("@SQVal", AddingEntries.Entry(intCounter).AmountAsset)
                    UpdateInvCmd.Parameters.AddWithValue("@SQPart", AddingEntries.Entry(intCounter).PartNumber)
                    UpdateInvCmd.Parameters.AddWithValue("@SQLoc", AddingEntries.Entry(intCounter).Location)
                    UpdateInvCmd.ExecuteNonQuery()

                    'Do type tasks.
                    Select Case EntryType
                        Case InvEntryType.Purchases
                            Dim UpdatePartCmd As New SqlCommand("UPDATE tblInv SET dteLastPurchase = @SQPurchDate, decLastPPUnit = @SQLPP, decSumAvail = decSumAvail + @SQAvail, decSumOnHand = decSumOnHand + @SQOH, decSumValue = decSumValue + @SQVal, decSumCOGSYTD = decSumCOGSYTD + @SQSumCOGS, intSumNumTransYTD = intSumNumTransYTD + 1 WHERE strPartNumber = @SQPart", cn)
                            UpdatePartCmd.Transaction = TRANS

                            UpdatePartCmd.Parameters.Clear()
                            UpdatePartCmd.Parameters.AddWithValue("@SQPurchDate", dteJournalDate)
                            UpdatePartCmd.Parameters.AddWithValue("@SQLPP", AddingEntries.Entry(intCounter).BuyUnitCost)
                            UpdatePartCmd.Parameters.AddWithValue("@SQAvail", AddingEntries.Entry(intCounter).Qty)
                            UpdatePartCmd.Parameters.AddWithValue("@SQOH", AddingEntries.Entry(intCounter).Qty)
                            UpdatePartCmd.Parameters.AddWithValue("@SQVal", AddingEntries.Entry(intCounter).AmountAsset)
                            ' decSumCOGSYTD grows by AmountExp. On a purchase that is the
                            ' shortfall variance, or the whole value when stock stays at or below
                            ' zero.
                            UpdatePartCmd.Parameters.AddWithValue("@SQSumCOGS", AddingEntries.Entry(intCounter).AmountExp)
                            UpdatePartCmd.Parameters.AddWithValue("@SQPart", AddingEntries.Entry(intCounter).PartNumber)
                            UpdatePartCmd.ExecuteNonQuery()
                        ' A return lowers the year-to-date sold amount and quantity by this line's
                        ' revenue and Qty, and lowers COGS by the credited expense amount. This
                        ' mirrors how a sale in the removing pass raises them.
                        Case InvEntryType.Sales
                            Dim UpdatePartCmd As New SqlCommand("UPDATE tblInv SET dteDateLastSale = @SQSaleDate, decSumAvail = decSumAvail + @SQAvail, decSumOnHand = decSumOnHand + @SQOH, decSumValue = decSumValue + @SQVal, decSumAmtSoldYTD = decSumAmtSoldYTD - @SQSumAmtSold, decSumQtySoldYTD = decSumQtySoldYTD - @SQSumQtySold, decSumCOGSYTD = decSumCOGSYTD - @SQSumCOGS, intSumNumTransYTD = intSumNumTransYTD + 1 WHERE strPartNumber = @SQPart", cn)
                            UpdatePartCmd.Transaction = TRANS

                            UpdatePartCmd.Parameters.Clear()
                            UpdatePartCmd.Parameters.AddWithValue("@SQSaleDate", dteJournalDate)
                            UpdatePartCmd.Parameters.AddWithValue("@SQAvail", AddingEntries.Entry(intCounter).Qty)
                            UpdatePartCmd.Parameters.AddWithValue("@SQOH", AddingEntries.Entry(intCounter).Qty)
                            UpdatePartCmd.Parameters.AddWithValue("@SQVal", AddingEntries.Entry(intCounter).AmountAsset)
                            UpdatePartCmd.Parameters.AddWithValue("@SQSumAmtSold", AddingEntries.Entry(intCounter).AmountRevenue)
                            UpdatePartCmd.Parameters.AddWithValue("@SQSumQtySold", AddingEntries.Entry(intCounter).Qty)
                            UpdatePartCmd.Parameters.AddWithValue("@SQSumCOGS", AddingEntries.Entry(intCounter).AmountExp)
                            UpdatePartCmd.Parameters.AddWithValue("@SQPart", AddingEntries.Entry(intCounter).PartNumber)
                            UpdatePartCmd.ExecuteNonQuery()
                        ' Adjustments change the sums and COGS but not the transaction count or
                        ' any date.
                        Case InvEntryType.Adjustments
                            Dim UpdatePartCmd As New SqlCommand("UPDATE tblInv SET decSumAvail = decSumAvail + @SQAvail, decSumOnHand = decSumOnHand + @SQOH, decSumValue = decSumValue + @SQVal, decSumCOGSYTD = decSumCOGSYTD + @SQSumCOGS WHERE strPartNumber = @SQPart", cn)
                            UpdatePartCmd.Transaction = TRANS

                            UpdatePartCmd.Parameters.Clear()
                            UpdatePartCmd.Parameters.AddWithValue("@SQAvail", AddingEntries.Entry(intCounter).Qty)
                            UpdatePartCmd.Parameters.AddWithValue("@SQOH", AddingEntries.Entry(intCounter).Qty)
                            UpdatePartCmd.Parameters.AddWithValue("@SQVal", AddingEntries.Entry(intCounter).AmountAsset)
                            UpdatePartCmd.Parameters.AddWithValue("@SQSumCOGS", AddingEntries.Entry(intCounter).AmountExp)
                            UpdatePartCmd.Parameters.AddWithValue("@SQPart", AddingEntries.Entry(intCounter).PartNumber)
                            UpdatePartCmd.ExecuteNonQuery()
                    End Select

                ' Service lines move no stock, so only tblInv's sales or purchase summaries
                ' change. A service return debits revenue and lowers the year-to-date sales. A
                ' service purchase expenses SpecifiedValue, which is 0 when the caller gave no
                ' value. A service adjustment throws after earlier lines have already been
                ' written.
                Case mEnums.PL_InvItemType.Service
                    Select Case EntryType
                        Case InvEntryType.Sales

                            AddingEntries.Entry(intCounter).AmountRevenue = AddingEntries.Entry(intCounter).SellingPrice
                            AddingEntries.Entry(intCounter).AmountRevenueIsCredit = False


                            Dim UpdatePartCmd As New SqlCommand("UPDATE tblInv SET dteDateLastSale = @SQSaleDate, decSumAmtSoldYTD = decSumAmtSoldYTD - @SQSumAmtSold, decSumQtySoldYTD = decSumQtySoldYTD - @SQSumQtySold, intSumNumTransYTD = intSumNumTransYTD + 1 WHERE strPartNumber = @SQPart", cn)
                            UpdatePartCmd.Transaction = TRANS


                            UpdatePartCmd.Parameters.Clear()
                            UpdatePartCmd.Parameters.AddWithValue("@SQSaleDate", dteJournalDate)
                            UpdatePartCmd.Parameters.AddWithValue("@SQSumAmtSold", AddingEntries.Entry(intCounter).AmountRevenue)
                            UpdatePartCmd.Parameters.AddWithValue("@SQSumQtySold", AddingEntries.Entry(intCounter).Qty)
                            UpdatePartCmd.Parameters.AddWithValue("@SQPart", AddingEntries.Entry(intCounter).PartNumber)
                            UpdatePartCmd.ExecuteNonQuery()
                        Case InvEntryType.Purchases
                            AddingEntries.Entry(intCounter).AmountExp = AddingEntries.Entry(intCounter).SpecifiedValue
                            AddingEntries.Entry(intCounter).AmountExpIsCredit = False

                            Dim UpdatePartCmd As New SqlCommand("UPDATE tblInv SET dteLastPurchase = @SQPurchDate, decLastPPUnit = @SQLPP, decSumCOGSYTD = decSumCOGSYTD + @SQSumCOGS, intSumNumTransYTD = intSumNumTransYTD + 1 WHERE strPartNumber = @SQPart", cn)
                            UpdatePartCmd.Transaction = TRANS

                            UpdatePartCmd.Parameters.Clear()
                            UpdatePartCmd.Parameters.AddWithValue("@SQPurchDate", dteJournalDate)
                            UpdatePartCmd.Parameters.AddWithValue("@SQLPP", AddingEntries.Entry(intCounter).BuyUnitCost)
                            UpdatePartCmd.Parameters.AddWithValue("@SQSumCOGS", AddingEntries.Entry(intCounter).AmountExp)
                            UpdatePartCmd.Parameters.AddWithValue("@SQPart", AddingEntries.Entry(intCounter).PartNumber)
                            UpdatePartCmd.ExecuteNonQuery()
                        Case InvEntryType.Adjustments
                            Throw New ArgumentException("Inventory Controller does not allow adjustments to Service Items.")
                    End Select

                ' Cost items only get their revenue or expense amount; no tblInv or tblInvExt row
                ' is touched for them.
                Case mEnums.PL_InvItemType.Cost
                    Select Case EntryType
                        Case InvEntryType.Sales
                            AddingEntries.Entry(intCounter).AmountRevenue = AddingEntries.Entry(intCounter).SellingPrice
                            AddingEntries.Entry(intCounter).AmountRevenueIsCredit = False
                        Case InvEntryType.Purchases
                            AddingEntries.Entry(intCounter).AmountExp = AddingEntries.Entry(intCounter).SpecifiedValue
                            AddingEntries.Entry(intCounter).AmountExpIsCredit = False
                        Case InvEntryType.Adjustments
                            Throw New ArgumentException("Inventory Controller does not allow adjustments to Journal Codes.")
                    End Select
            End Select
        Next

        ' The removing pass repeats the adding pass's lookups. Because it runs second, a removal
        ' of a part that was also received in this posting reads the on-hand already raised by
        ' that receipt.
        For intCounter As Integer = 0 To RemovingEntries.Count - 1
            Select Case RemovingEntries.Entry(intCounter).Type
                Case mEnums.PL_InvItemType.Stock
                    'Get stock information.  This is for the removal of inventory
                    Dim InvQueryCmdRemove As New SqlCommand("SELECT tblInvExt.decOnHand, tblInvExt.decValue, tblAccountSets.intGLAsset, tblAccountSets.intGLRevenue, tblAccountSets.intGLExpCOGS, tblAccountSets.intGLVariance, tblInv.decLastPPUnit, tblInv.decBuyToStock FROM tblAccountSets INNER JOIN tblInv ON tblAccountSets.strAcctSet = tblInv.strAcctSet INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber WHERE (tblInv.strPartNumber = @SQNumber) AND (tblInvExt.strLocName = @SQLocation)", cn)
                    InvQueryCmdRemove.Transaction = TRANS
                    InvQueryCmdRemove.Parameters.AddWithValue("@SQNumber", RemovingEntries.Entry(intCounter).PartNumber).SqlDbType = SqlDbType.NVarChar
                    InvQueryCmdRemove.Parameters.AddWithValue("@SQLocation", RemovingEntries.Entry(intCounter).Location).SqlDbType = SqlDbType.NVarChar

                    Using InvQueryRemove As SqlDataReader = InvQueryCmdRemove.ExecuteReader(CommandBehavior.SingleRow)
                        If InvQueryRemove.HasRows = False Then
                            Throw New InventoryNotFoundException("Part: " & RemovingEntries.Entry(intCounter).PartNumber)
                        End If

                        InvQueryRemove.Read()
                        RemovingEntries.Entry(intCounter).OnHandQty = CDec(InvQueryRemove(0))
                        RemovingEntries.Entry(intCounter).OnHandValue = CDec(InvQueryRemove(1))
                        RemovingEntries.Entry(intCounter).AssetAccount = CInt(InvQueryRemove(2))
                        ' Same fallback as in the adding pass: a kit component keeps the kit's
                        ' revenue account.
                        If RemovingEntries.Entry(intCounter).RevenueAccount = 0 Then
                            RemovingEntries.Entry(intCounter).RevenueAccount = CInt(InvQueryRemove(3))
                        End If
                        RemovingEntries.Entry(intCounter).ExpenseAccount = CInt(InvQueryRemove(4))
                        RemovingEntries.Entry(intCounter).VarianceAccount = CInt(InvQueryRemove(5))
                        ' Same per-stock-unit last purchase cost as in the adding pass, used when
                        ' on-hand is zero or below, with the same division-by-zero rule.
                        RemovingEntries.Entry(intCounter).LPPPerStockUnit = Math.Round(CDec(InvQueryRemove(6)) / CDec(InvQueryRemove(7)), 2)
                        InvQueryRemove.Close()
                    End Using

                    'See if accounts are operating accounts or not.
                    RemovingEntries.Entry(intCounter).RevenueAccountIsOperating = IsOperating(RemovingEntries.Entry(intCounter).RevenueAccount)
                    RemovingEntries.Entry(intCounter).ExpenseAccountIsOperating = IsOperating(RemovingEntries.Entry(intCounter).ExpenseAccount)
                    RemovingEntries.Entry(intCounter).VarianceAccountIsOperating = IsOperating(RemovingEntries.Entry(intCounter).VarianceAccount)
                Case mEnums.PL_InvItemType.Service
                    'Get service accounts.  Not based on stock but type of transaction.
                    Dim ServiceQueryCmdRemove As New SqlCommand("SELECT intGLRevenue,intGLExpCOGS FROM tblAccountSets WHERE strAcctSet IN (SELECT strAcctSet FROM tblInv WHERE strPartNumber = @SQPart)", cn)
                    ServiceQueryCmdRemove.Parameters.AddWithValue("@SQPart", RemovingEntries.Entry(intCounter).PartNumber).SqlDbType = SqlDbType.NVarChar
                    ServiceQueryCmdRemove.Transaction = TRANS

                    Using ServiceInfoRemove As SqlDataReader = ServiceQueryCmdRemove.ExecuteReader(CommandBehavior.SingleRow)
                        If ServiceInfoRemove.HasRows = False Then
                            Throw New InventoryNotFoundException("Part: " & RemovingEntries.Entry(intCounter).PartNumber)
                        End If

                        ServiceInfoRemove.Read()
                        RemovingEntries.Entry(intCounter).RevenueAccount = CInt(ServiceInfoRemove(0))
                        RemovingEntries.Entry(intCounter).ExpenseAccount = CInt(ServiceInfoRemove(1))

                        ServiceInfoRemove.Close()
                    End Using

                    RemovingEntries.Entry(intCounter).RevenueAccountIsOperating = IsOperating(RemovingEntries.Entry(intCounter).RevenueAccount)
                    RemovingEntries.Entry(intCounter).ExpenseAccountIsOperating = IsOperating(RemovingEntries.Entry(intCounter).ExpenseAccount)
                Case mEnums.PL_InvItemType.Cost
                    Dim CostQueryCmdRemove As New SqlCommand("SELECT ISNULL(intExpAcct,0) FROM tblInv WHERE strPartNumber = @SQPartNumber", cn)
                    CostQueryCmdRemove.Transaction = TRANS
                    CostQueryCmdRemove.Parameters.AddWithValue("@SQPartNumber", RemovingEntries.Entry(intCounter).PartNumber)
                    Dim intCostAcct As Integer = CInt(CostQueryCmdRemove.ExecuteScalar)
                    ' Same zero test as in the adding pass: a NULL or missing expense account
                    ' throws.
                    If intCostAcct = 0 Then
                        Throw New InventoryNotFoundException("Expense Account not found for item: " & RemovingEntries.Entry(intCounter).PartNumber)
                    End If
                    RemovingEntries.Entry(intCounter).RevenueAccount = intCostAcct
                    RemovingEntries.Entry(intCounter).ExpenseAccount = intCostAcct

                    'See if accounts are operating accounts or not.
                    RemovingEntries.Entry(intCounter).RevenueAccountIsOperating = IsOperating(RemovingEntries.Entry(intCounter).RevenueAccount)
                    RemovingEntries.Entry(intCounter).ExpenseAccountIsOperating = IsOperating(RemovingEntries.Entry(intCounter).ExpenseAccount)
            End Select

            'Get our debits and credits in order
            Select Case RemovingEntries.Entry(intCounter).Type
                Case mEnums.PL_InvItemType.Stock
                    If RemovingEntries.Entry(intCounter).OnHandValue < 0 Then
                        Throw New InventoryUnbalancedException("Cannot adjust stock while stock VALUE is in the negatives. Item Number: " & RemovingEntries.Entry(intCounter).PartNumber)
                    ElseIf EntryType = InvEntryType.Sales Then
                        'This is for returned inventory on customer sales
                        RemovingEntries.Entry(intCounter).AmountRevenue = RemovingEntries.Entry(intCounter).SellingPrice
                        ' Here a sale is an ordinary sale, so the selling price is credited to
                        ' revenue, the opposite of a return in the adding pass.
                        RemovingEntries.Entry(intCounter).AmountRevenueIsCredit = True
                    End If
                    Dim decUnitConversion As Decimal
                    Dim decUsableVaue As Decimal
                    ' Pricing matches the adding pass: a specified value sets the unit cost;
                    ' otherwise the average cost is used, or the last purchase cost per stock unit
                    ' when nothing is on hand. Removing 3 from 40 on hand worth 200.00 gives
                    ' 15.00.
                    If RemovingEntries.Entry(intCounter).SpecifyValue = True Then
                        'Indicates end output
                        decUnitConversion = RemovingEntries.Entry(intCounter).SpecifiedValue / RemovingEntries.Entry(intCounter).Qty
                        decUsableVaue = RemovingEntries.Entry(intCounter).SpecifiedValue
                    Else
                        'Indicates raw materials and purchases.
                        'still average cost the item if invoice costs are null
                        If RemovingEntries.Entry(intCounter).OnHandQty > 0 Then
                            ' Partial removals at average cost can leave rounding in the
                            ' location's value. With 3 units worth 10.00 the average is 3.3333...,
                            ' so removing 1 credits 3.33 and leaves 6.67 for 2 units.
                            decUnitConversion = RemovingEntries.Entry(intCounter).OnHandValue / RemovingEntries.Entry(intCounter).OnHandQty
                        Else
                            'This item will always be average costed. Specified cost in purchases is no longer used for inventory
                            decUnitConversion = RemovingEntries.Entry(intCounter).LPPPerStockUnit
                        End If
                        decUsableVaue = decUnitConversion * RemovingEntries.Entry(intCounter).Qty
                    End If

                    'Entering an int column for inventory with less than 0 decimal places has been tracing values to 0.
                    decUsableVaue = Math.Round(decUsableVaue, 2)

                    ' decNewOhQty is on-hand minus the quantity removed, and it chooses the
                    ' branch: 40 less 3 leaves 37, 10 less 10 leaves 0, and 3 less 5 leaves -2.
                    Dim decNewOhQty As Decimal = RemovingEntries.Entry(intCounter).OnHandQty - RemovingEntries.Entry(intCounter).Qty
                    If decNewOhQty > 0 Then
                        ' With stock left over and no specified value, the average-cost amount is
                        ' credited to the asset. A sale also debits the same amount to cost of
                        ' sales.
                        If RemovingEntries.Entry(intCounter).SpecifyValue = False Then
                            'No variance
                            If EntryType <> InvEntryType.Sales Then
                                'Moving to COGS
                                RemovingEntries.Entry(intCounter).AmountAsset = decUsableVaue
                                RemovingEntries.Entry(intCounter).AmountAssetIsCredit = True
                            Else
                                'Moving to CCOGS
                                RemovingEntries.Entry(intCounter).AmountAsset = decUsableVaue
                                RemovingEntries.Entry(intCounter).AmountAssetIsCredit = True
                                RemovingEntries.Entry(intCounter).AmountExp = decUsableVaue
                                RemovingEntries.Entry(intCounter).AmountExpIsCredit = False
                            End If

                        Else
                            'Check to see if value of stock is over value
                            'of specified value
                            If RemovingEntries.Entry(intCounter).OnHandValue >= RemovingEntries.Entry(intCounter).SpecifiedValue Then
                                'Move asset
                                RemovingEntries.Entry(intCounter).AmountAsset = decUsableVaue
                                ' A specified value no larger than the location's value is
                                ' credited straight to the asset.
                                RemovingEntries.Entry(intCounter).AmountAssetIsCredit = True
                            Else
                                'Move asset and variance.
                                RemovingEntries.Entry(intCounter).AmountAsset = RemovingEntries.Entry(intCounter).OnHandValue
                                ' When the specified value exceeds everything the location holds,
                                ' the asset gives up its whole value and the excess is a variance
                                ' credit. With 20 units worth 30.00, removing 5 specified at 40.00
                                ' credits asset 30.00 and variance 10.00.
                                RemovingEntries.Entry(intCounter).AmountAssetIsCredit = True
                                RemovingEntries.Entry(intCounter).AmountVariance = RemovingEntries.Entry(intCounter).SpecifiedValue - RemovingEntries.Entry(intCounter).OnHandValue
                                RemovingEntries.Entry(intCounter).AmountVarianceIsCredit = True
                            End If

                        End If
                    ElseIf decNewOhQty = 0 Then
                        'Down to nothing left
                        If RemovingEntries.Entry(intCounter).SpecifyValue = False Then
                            'No variance
                            If EntryType <> InvEntryType.Sales Then
                                ' Emptying the location credits its entire recorded value rather
                                ' than the computed figure, so decValue ends at exactly zero
                                ' whatever rounding the unit cost carried.
                                RemovingEntries.Entry(intCounter).AmountAsset = RemovingEntries.Entry(intCounter).OnHandValue
                                RemovingEntries.Entry(intCounter).AmountAssetIsCredit = True
                            Else
                                'Adding asset sold for sales
                                RemovingEntries.Entry(intCounter).AmountAsset = RemovingEntries.Entry(intCounter).OnHandValue
                                ' A sale that empties the location moves its whole value to cost
                                ' of sales.
                                RemovingEntries.Entry(intCounter).AmountAssetIsCredit = True
                                RemovingEntries.Entry(intCounter).AmountExp = RemovingEntries.Entry(intCounter).OnHandValue
                                RemovingEntries.Entry(intCounter).AmountExpIsCredit = False
                            End If
                        Else
                            'OnHand:Specified = 0 = 0
                            If RemovingEntries.Entry(intCounter).OnHandValue = RemovingEntries.Entry(intCounter).SpecifiedValue Then
                                ' Equal values clear the location with no variance.
                                RemovingEntries.Entry(intCounter).AmountAsset = RemovingEntries.Entry(intCounter).OnHandValue
                                RemovingEntries.Entry(intCounter).AmountAssetIsCredit = True

                            ElseIf RemovingEntries.Entry(intCounter).OnHandValue < RemovingEntries.Entry(intCounter).SpecifiedValue Then
                                'OnHand:Specified = 0:10
                                'We decided to leave onhand value in asset and move variance into expense
                                RemovingEntries.Entry(intCounter).AmountAsset = RemovingEntries.Entry(intCounter).OnHandValue
                                RemovingEntries.Entry(intCounter).AmountAssetIsCredit = True
                                ' The variance is the specified value less the location's value,
                                ' as a credit. A value of 4.00 with 10.00 specified credits asset
                                ' 4.00 and variance 6.00.
                                RemovingEntries.Entry(intCounter).AmountVariance = RemovingEntries.Entry(intCounter).SpecifiedValue - RemovingEntries.Entry(intCounter).OnHandValue
                                RemovingEntries.Entry(intCounter).AmountVarianceIsCredit = True
                            Else
                                'OnHand:Specified = 10:0
                                'We decided to leave onhand value in asset and move variance into expense
                                RemovingEntries.Entry(intCounter).AmountAsset = RemovingEntries.Entry(intCounter).OnHandValue
                                RemovingEntries.Entry(intCounter).AmountAssetIsCredit = True
                                ' Here the location holds more than was specified, so the
                                ' difference is a variance debit. A value of 10.00 with 7.00
                                ' specified credits asset 10.00 and debits variance 3.00.
                                RemovingEntries.Entry(intCounter).AmountVariance = RemovingEntries.Entry(intCounter).OnHandValue - RemovingEntries.Entry(intCounter).SpecifiedValue
                                RemovingEntries.Entry(intCounter).AmountVarianceIsCredit = False
                            End If
                        End If
                    Else
                        'No longer work with respect to control accounts
                        'Negative quantity is being removed and allowed.
                        If Not blnAllowNegInv Then
                            ' A removal past zero throws when the option read in the constructor
                            ' forbids negative stock. The message carries the part and its on-hand
                            ' quantity.
                            Throw New NoNegativeInventoryException("Item Number: " & RemovingEntries.Entry(intCounter).PartNumber & " On Hand: " & RemovingEntries.Entry(intCounter).OnHandQty)
                        End If

                        'Must split between variance and asset.
                        If RemovingEntries.Entry(intCounter).SpecifyValue = False Then

                            ' Without a specified value, only what is on hand is valued. With 3 on
                            ' hand worth 15.00 and 5 removed, the asset is credited 15.00, leaving
                            ' -2 on hand. If on-hand was already zero or below, no asset or
                            ' expense amount is set.
                            If EntryType <> InvEntryType.Sales Then
                                If RemovingEntries.Entry(intCounter).OnHandQty > 0 Then
                                    'We had some, so no variance.
                                    RemovingEntries.Entry(intCounter).AmountAsset = RemovingEntries.Entry(intCounter).OnHandValue
                                    RemovingEntries.Entry(intCounter).AmountAssetIsCredit = True
                                End If
                            Else
                                ' A sale does the same and also debits cost of sales with that
                                ' on-hand value.
                                If RemovingEntries.Entry(intCounter).OnHandQty > 0 Then
                                    'We had some, so no variance.
                                    RemovingEntries.Entry(intCounter).AmountAsset = RemovingEntries.Entry(intCounter).OnHandValue
                                    RemovingEntries.Entry(intCounter).AmountAssetIsCredit = True
                                    RemovingEntries.Entry(intCounter).AmountExp = RemovingEntries.Entry(intCounter).OnHandValue
                                    RemovingEntries.Entry(intCounter).AmountExpIsCredit = False
                                End If
                            End If
                        Else
                            ' With a specified value and nothing on hand, the whole specified
                            ' value is a variance credit and no asset amount is set. Removing 2
                            ' specified at 8.00 gives a variance credit of 8.00.
                            If RemovingEntries.Entry(intCounter).OnHandQty <= 0 Then
                                'No assets... full variance
                                RemovingEntries.Entry(intCounter).AmountVariance = RemovingEntries.Entry(intCounter).SpecifiedValue
                                RemovingEntries.Entry(intCounter).AmountVarianceIsCredit = True
                            Else
                                'Check value of inventory on hand.
                                If RemovingEntries.Entry(intCounter).OnHandValue > RemovingEntries.Entry(intCounter).SpecifiedValue Then
                                    'if value of stock on hand is more than the value then we still have some assets
                                    'and a little less variance
                                    RemovingEntries.Entry(intCounter).AmountVariance = RemovingEntries.Entry(intCounter).OnHandValue - RemovingEntries.Entry(intCounter).SpecifiedValue
                                    RemovingEntries.Entry(intCounter).AmountVarianceIsCredit = False
                                ElseIf RemovingEntries.Entry(intCounter).OnHandValue <> RemovingEntries.Entry(intCounter).SpecifiedValue Then
                                    'Does not equal.  Calculates based on the fact that it must be less
                                    RemovingEntries.Entry(intCounter).AmountVariance = RemovingEntries.Entry(intCounter).SpecifiedValue - RemovingEntries.Entry(intCounter).OnHandValue
                                    RemovingEntries.Entry(intCounter).AmountVarianceIsCredit = True
                                End If
                                'if vale of stock on hand if is less than value specified, then we must remove all of the assets
                                'and a little extra to cover the negative inventory from variances
                                RemovingEntries.Entry(intCounter).AmountAsset = RemovingEntries.Entry(intCounter).OnHandValue
                                RemovingEntries.Entry(intCounter).AmountAssetIsCredit = True
                            End If
                        End If

                    End If

                    'and now to update inventory.
                    Dim UpdateInvCmd As New SqlCommand("UPDATE tblInvExt SET decAvail = decAvail - @SQAvail, decOnHand = decOnHand - @SQOH,decValue = decValue - @SQVal WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", cn)
                    UpdateInvCmd.Transaction = TRANS

                    UpdateInvCmd.Parameters.Clear()
                    UpdateInvCmd.Parameters.AddWithValue("@SQAvail", RemovingEntries.Entry(intCounter).Qty)
                    UpdateInvCmd.Parameters.AddWithValue("@SQOH", RemovingEntries.Entry(intCounter).Qty)
                    UpdateInvCmd.Parameters.AddWithValue("@SQVal", RemovingEntries.Entry(intCounter).AmountAsset)
                    UpdateInvCmd.Parameters.AddWithValue("@SQPart", RemovingEntries.Entry(intCounter).PartNumber)
                    UpdateInvCmd.Parameters.AddWithValue("@SQLoc", RemovingEntries.Entry(intCounter).Location)
                    UpdateInvCmd.ExecuteNonQuery()

                    'Do type tasks.
                    Select Case EntryType
                        Case InvEntryType.Purchases
                            Dim UpdatePartCmd As New SqlCommand("UPDATE tblInv SET dteLastPurchase = @SQPurchDate, decSumAvail = decSumAvail - @SQAvail, decSumOnHand = decSumOnHand - @SQOH, decSumValue = decSumValue - @SQVal WHERE strPartNumber = @SQPart", cn)
                            UpdatePartCmd.Transaction = TRANS

                            UpdatePartCmd.Parameters.Clear()
                            UpdatePartCmd.Parameters.AddWithValue("@SQPurchDate", dteJournalDate)
                            UpdatePartCmd.Parameters.AddWithValue("@SQAvail", RemovingEntries.Entry(intCounter).Qty)
                            UpdatePartCmd.Parameters.AddWithValue("@SQOH", RemovingEntries.Entry(intCounter).Qty)
                            UpdatePartCmd.Parameters.AddWithValue("@SQVal", RemovingEntries.Entry(intCounter).AmountAsset)
                            UpdatePartCmd.Parameters.AddWithValue("@SQPart", RemovingEntries.Entry(intCounter).PartNumber)
                            UpdatePartCmd.ExecuteNonQuery()
                        Case InvEntryType.Sales
                            Dim UpdatePartCmd As New SqlCommand("UPDATE tblInv SET dteDateLastSale = @SQSaleDate, decSumAvail = decSumAvail - @SQAvail, decSumOnHand = decSumOnHand - @SQOH, decSumValue = decSumValue - @SQVal, decSumAmtSoldYTD = decSumAmtSoldYTD + @SQSumAmtSold, decSumQtySoldYTD = decSumQtySoldYTD + @SQSumQtySold, decSumCOGSYTD = decSumCOGSYTD + @SQSumCOGS, intSumNumTransYTD = intSumNumTransYTD + 1 WHERE strPartNumber = @SQPart", cn)
                            UpdatePartCmd.Transaction = TRANS

                            UpdatePartCmd.Parameters.Clear()
                            UpdatePartCmd.Parameters.AddWithValue("@SQSaleDate", dteJournalDate)
                            UpdatePartCmd.Parameters.AddWithValue("@SQAvail", RemovingEntries.Entry(intCounter).Qty)
                            UpdatePartCmd.Parameters.AddWithValue("@SQOH", RemovingEntries.Entry(intCounter).Qty)
                            UpdatePartCmd.Parameters.AddWithValue("@SQVal", RemovingEntries.Entry(intCounter).AmountAsset)
                            ' The sold amount is the credited revenue, which is the positive
                            ' selling price of the line.
                            UpdatePartCmd.Parameters.AddWithValue("@SQSumAmtSold", RemovingEntries.Entry(intCounter).AmountRevenue)
                            UpdatePartCmd.Parameters.AddWithValue("@SQSumQtySold", RemovingEntries.Entry(intCounter).Qty)
                            UpdatePartCmd.Parameters.AddWithValue("@SQSumCOGS", RemovingEntries.Entry(intCounter).AmountExp)
                            UpdatePartCmd.Parameters.AddWithValue("@SQPart", RemovingEntries.Entry(intCounter).PartNumber)
                            UpdatePartCmd.ExecuteNonQuery()
                        Case InvEntryType.Adjustments
                            Dim UpdatePartCmd As New SqlCommand("UPDATE tblInv SET decSumAvail = decSumAvail - @SQAvail, decSumOnHand = decSumOnHand - @SQOH, decSumValue = decSumValue - @SQVal WHERE strPartNumber = @SQPart", cn)
                            UpdatePartCmd.Transaction = TRANS

                            ' This command is new, so its parameter list starts empty without the
                            ' Clear the other branches call.
                            UpdatePartCmd.Parameters.AddWithValue("@SQAvail", RemovingEntries.Entry(intCounter).Qty)
                            UpdatePartCmd.Parameters.AddWithValue("@SQOH", RemovingEntries.Entry(intCounter).Qty)
                            UpdatePartCmd.Parameters.AddWithValue("@SQVal", RemovingEntries.Entry(intCounter).AmountAsset)
                            UpdatePartCmd.Parameters.AddWithValue("@SQPart", RemovingEntries.Entry(intCounter).PartNumber)
                            UpdatePartCmd.ExecuteNonQuery()
                    End Select
                ' A service sale credits revenue and raises the year-to-date sales. A service
                ' purchase return credits expense with the specified value and lowers COGS. A
                ' service adjustment throws.
                Case mEnums.PL_InvItemType.Service
                    Select Case EntryType
                        Case InvEntryType.Sales
                            RemovingEntries.Entry(intCounter).AmountRevenue = RemovingEntries.Entry(intCounter).SellingPrice
                            RemovingEntries.Entry(intCounter).AmountRevenueIsCredit = True

                            Dim UpdatePartCmd As New SqlCommand("UPDATE tblInv SET dteDateLastSale = @SQSaleDate, decSumAmtSoldYTD = decSumAmtSoldYTD + @SQSumAmtSold, decSumQtySoldYTD = decSumQtySoldYTD + @SQSumQtySold, intSumNumTransYTD = intSumNumTransYTD + 1 WHERE strPartNumber = @SQPart", cn)
                            UpdatePartCmd.Transaction = TRANS

                            UpdatePartCmd.Parameters.Clear()
                            UpdatePartCmd.Parameters.AddWithValue("@SQSaleDate", dteJournalDate)
                            UpdatePartCmd.Parameters.AddWithValue("@SQSumAmtSold", RemovingEntries.Entry(intCounter).AmountRevenue)
                            UpdatePartCmd.Parameters.AddWithValue("@SQSumQtySold", RemovingEntries.Entry(intCounter).Qty)
                            UpdatePartCmd.Parameters.AddWithValue("@SQPart", RemovingEntries.Entry(intCounter).PartNumber)
                            UpdatePartCmd.ExecuteNonQuery()
                        Case InvEntryType.Purchases
                            RemovingEntries.Entry(intCounter).AmountExp = RemovingEntries.Entry(intCounter).SpecifiedValue
                            RemovingEntries.Entry(intCounter).AmountExpIsCredit = True

                            Dim UpdatePartCmd As New SqlCommand("UPDATE tblInv SET dteLastPurchase = @SQPurchDate, decSumCOGSYTD = decSumCOGSYTD - @SQSumCOGS, intSumNumTransYTD = intSumNumTransYTD + 1 WHERE strPartNumber = @SQPart", cn)
                            UpdatePartCmd.Transaction = TRANS

                            UpdatePartCmd.Parameters.Clear()
                            UpdatePartCmd.Parameters.AddWithValue("@SQPurchDate", dteJournalDate)
                            UpdatePartCmd.Parameters.AddWithValue("@SQSumCOGS", RemovingEntries.Entry(intCounter).AmountExp)
                            UpdatePartCmd.Parameters.AddWithValue("@SQPart", RemovingEntries.Entry(intCounter).PartNumber)
                            UpdatePartCmd.ExecuteNonQuery()
                        Case InvEntryType.Adjustments
                            Throw New ArgumentException("Inventory Controller does not allow adjustments to Service Items.")
                    End Select
                ' Cost items only get revenue or expense amounts, credited here, and no table is
                ' updated. An adjustment throws.
                Case mEnums.PL_InvItemType.Cost
                    Select Case EntryType
                        Case InvEntryType.Sales
                            RemovingEntries.Entry(intCounter).AmountRevenue = RemovingEntries.Entry(intCounter).SellingPrice
                            RemovingEntries.Entry(intCounter).AmountRevenueIsCredit = True
                        Case InvEntryType.Purchases
                            RemovingEntries.Entry(intCounter).AmountExp = RemovingEntries.Entry(intCounter).SpecifiedValue
                            RemovingEntries.Entry(intCounter).AmountExpIsCredit = True
                        Case InvEntryType.Adjustments
                            Throw New ArgumentException("Inventory Controller does not allow adjustments to Service Items.")
                    End Select
            End Select
        Next

        ' Reached only if every line in both lists was processed without an exception.
        m_JournalCommitted = True
    End Sub

    ''' <summary>
    ''' Writes the tracking header under m_InvTrackID and then one tblInvTrackingDT row per line,
    ''' adding lines first, using the amounts uCommitJournal left on each line. JournalNumber,
    ''' CallingModule, Source and Comment go into the header, and Source is repeated on each detail
    ''' row. Quantities and values are signed from the stock's side: received lines are positive and
    ''' removed lines negative.
    ''' </summary>
    Friend Sub uCommitInvTrans(ByVal JournalNumber As Long, ByVal CallingModule As mEnums.PL_InvTrackingModuleTypes, ByVal Source As String, ByVal Comment As String)

        ' The order check comes first, so calling this before uCommitJournal fails without
        ' inserting anything.
        If m_JournalCommitted = False Then
            Throw New InvalidOperationException("Journal Transaction must be committed before Inventory Transactions.")
        End If

        If m_InvTransCommitted = True Then
            Throw New InvalidOperationException("Inventory transaction has already been committed.")
        End If
        'tblInvTracking.lngInvTrackID, Long
        'tblInvTracking.dteRecordDate, Date
        'tblInvTracking.dteTransDate, Date
        'tblInvTracking.strPerformedBy, String
        'tblInvTracking.lngSourceJournalID, Long
        'tblInvTracking.intSourceModule, int
        'tblInvTracking.strSource, String 
        'tblInvTracking.strDesc, String

        Dim InsertTrackingCmd As New SqlCommand("INSERT INTO tblInvTracking VALUES (@SQID,@SQSysDate,@SQJourDate,@SQUser,@SQJourID,@SQModule,@SQSource,@SQDesc)", cn)
        ' The INSERT lists no columns, so the eight values must follow tblInvTracking's column
        ' order, as shown in the notes above.
        InsertTrackingCmd.Transaction = TRANS

        ' CLng keeps the header's ID parameter a Long, matching the value the detail rows pass.
        InsertTrackingCmd.Parameters.AddWithValue("@SQID", CLng(Me.m_InvTrackID))
        ' Date.Today records the posting day without a time, separately from the journal date the
        ' caller chose.
        InsertTrackingCmd.Parameters.AddWithValue("@SQSysDate", Date.Today)
        InsertTrackingCmd.Parameters.AddWithValue("@SQJourDate", dteJournalDate)
        InsertTrackingCmd.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
        InsertTrackingCmd.Parameters.AddWithValue("@SQJourID", JournalNumber)
        InsertTrackingCmd.Parameters.AddWithValue("@SQModule", CallingModule)
        InsertTrackingCmd.Parameters.AddWithValue("@SQSource", Source)
        InsertTrackingCmd.Parameters.AddWithValue("@SQDesc", Comment)
        ' The header is inserted before any detail row, so each tblInvTrackingDT row written below
        ' refers to an lngInvTrackID that already exists.
        InsertTrackingCmd.ExecuteNonQuery()

        'tblInvTrackingDT.lngInvTrackID
        'tblInvTrackingDT.strPartNumber
        'tblInvTrackingDT.strLocName
        'tblInvTrackingDT.intLineNo
        'tblInvTrackingDT.strSource
        'tblInvTrackingDT.decQty
        'tblInvTrackingDT.decQtyIn
        'tblInvTrackingDT.decQtyOut
        'tblInvTrackingDT.decValue
        'tblInvTrackingDT.decValueIn
        'tblInvTrackingDT.decValueOut
        'tblInvTrackingDT.decRevenue
        'tblInvTrackingDT.decCOGS
        'tblInvTrackingDT.bitService
        'tblInvTrackingDT.decVariance
        'tblInvTrackingDT.decOnHand
        'tblInvTrackingDT.decNewOnHand
        'tblInvTrackingDT.bitNegTrans
        'tblInvTrackingDT.bitIsOpRev
        'tblInvTrackingDT.bitIsOpExpC
        'tblInvTrackingDT.bitIsOpExpV

        Select Case EntryType
            Case InvEntryType.Sales
                ' One command is reused for every detail row of a sale. Parameters.Clear before
                ' each row drops the previous line's values, so each execution sends exactly one
                ' set of parameters.
                Dim MoveInvCmd As New SqlCommand("INSERT INTO tblInvTrackingDT (lngInvTrackID,strPartNumber,strLocName,intLineNo,strSource,decQty,decQtyIn,decQtyOut,decValue,decValueIn,decValueOut,decRevenue,decCOGS,bitService,decVariance,decOnHand,decNewOnHand,bitNegTrans,bitIsOpRev,bitIsOpExpC,bitIsOpExpV) VALUES (@lngInvTrackID,@strPartNumber,@strLocName,@intLineNo,@SQSource,@decQty,@decQtyIn,@decQtyOut,@decValue,@decValueIn,@decValueOut,@SQRevenue,@SQCOGS,@SQService,@SQdecVariance,@SQdecOnHand,@SQdecNewOnHand,@SQbitNegTrans,@SQbitIsOpRev,@SQbitIsOpExpC,@SQbitIsOpExpV)", cn)
                MoveInvCmd.Transaction = TRANS

                For intCounter As Integer = 0 To AddingEntries.Count - 1
                    ' Lines whose IsService is True get a row with a NULL location and zero value,
                    ' on-hand and variance fields, but their revenue is still recorded.
                    If AddingEntries.Entry(intCounter).IsService = False Then
                        MoveInvCmd.Parameters.Clear()
                        MoveInvCmd.Parameters.AddWithValue("@lngInvTrackID", Me.m_InvTrackID)
                        MoveInvCmd.Parameters.AddWithValue("@strPartNumber", AddingEntries.Entry(intCounter).PartNumber)
                        MoveInvCmd.Parameters.AddWithValue("@strLocName", AddingEntries.Entry(intCounter).Location)
                        MoveInvCmd.Parameters.AddWithValue("@intLineNo", AddingEntries.Entry(intCounter).LineNo)
                        MoveInvCmd.Parameters.AddWithValue("@SQSource", Source)
                        MoveInvCmd.Parameters.AddWithValue("@decQty", AddingEntries.Entry(intCounter).Qty)
                        MoveInvCmd.Parameters.AddWithValue("@decQtyIn", AddingEntries.Entry(intCounter).Qty)
                        MoveInvCmd.Parameters.AddWithValue("@decQtyOut", Decimal.Zero)
                        ' A return brings stock in, so quantity and value are positive and appear
                        ' in the In columns, with zero in the Out columns.
                        MoveInvCmd.Parameters.AddWithValue("@decValue", AddingEntries.Entry(intCounter).AmountAsset)
                        MoveInvCmd.Parameters.AddWithValue("@decValueIn", AddingEntries.Entry(intCounter).AmountAsset)
                        MoveInvCmd.Parameters.AddWithValue("@decValueOut", Decimal.Zero)
                        ' Revenue and COGS are stored negated for a return: a revenue debit of
                        ' 90.00 is written as -90.00, and a credited expense of 30.00 as -30.00.
                        MoveInvCmd.Parameters.AddWithValue("@SQRevenue", AddingEntries.Entry(intCounter).AmountRevenue * -1)
                        MoveInvCmd.Parameters.AddWithValue("@SQCOGS", AddingEntries.Entry(intCounter).AmountExp * -1)
                        MoveInvCmd.Parameters.AddWithValue("@SQService", False)
                        Dim decVariance As Decimal
                        ' Variance is stored signed: a debit keeps its amount and a credit is
                        ' negated, so a variance credit of 10.00 is written as -10.00.
                        If AddingEntries.Entry(intCounter).AmountVarianceIsCredit = False Then
                            'Greater than 0
                            decVariance = AddingEntries.Entry(intCounter).AmountVariance
                        Else
                            'Logically this must be less than zero
                            decVariance = AddingEntries.Entry(intCounter).AmountVariance * -1
                        End If
                        MoveInvCmd.Parameters.AddWithValue("@SQdecVariance", decVariance)
                        ' decOnHand and decNewOnHand record the location's quantity before and
                        ' after this line, as read in uCommitJournal. A later line for the same
                        ' part shows the earlier line's result as its starting point.
                        MoveInvCmd.Parameters.AddWithValue("@SQdecOnHand", AddingEntries.Entry(intCounter).OnHandQty)
                        MoveInvCmd.Parameters.AddWithValue("@SQdecNewOnHand", AddingEntries.Entry(intCounter).OnHandQty + AddingEntries.Entry(intCounter).Qty)
                        ' bitNegTrans marks a line whose on-hand was below zero before or after:
                        ' -4 plus 10 is flagged, while 5 plus 10 is not.
                        MoveInvCmd.Parameters.AddWithValue("@SQbitNegTrans", Me.IsNegTrans(AddingEntries.Entry(intCounter).OnHandQty, AddingEntries.Entry(intCounter).OnHandQty + AddingEntries.Entry(intCounter).Qty))
                        MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpRev", AddingEntries.Entry(intCounter).RevenueAccountIsOperating)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpExpC", AddingEntries.Entry(intCounter).ExpenseAccountIsOperating)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpExpV", AddingEntries.Entry(intCounter).VarianceAccountIsOperating)
                        MoveInvCmd.ExecuteNonQuery()
                    Else
                        MoveInvCmd.Parameters.Clear()
                        MoveInvCmd.Parameters.AddWithValue("@lngInvTrackID", Me.m_InvTrackID)
                        MoveInvCmd.Parameters.AddWithValue("@strPartNumber", AddingEntries.Entry(intCounter).PartNumber)
                        MoveInvCmd.Parameters.AddWithValue("@strLocName", DBNull.Value)
                        MoveInvCmd.Parameters.AddWithValue("@intLineNo", AddingEntries.Entry(intCounter).LineNo)
                        MoveInvCmd.Parameters.AddWithValue("@SQSource", Source)
                        MoveInvCmd.Parameters.AddWithValue("@decQty", AddingEntries.Entry(intCounter).Qty)
                        MoveInvCmd.Parameters.AddWithValue("@decQtyIn", AddingEntries.Entry(intCounter).Qty)
                        MoveInvCmd.Parameters.AddWithValue("@decQtyOut", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@decValue", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@decValueIn", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@decValueOut", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@SQRevenue", AddingEntries.Entry(intCounter).AmountRevenue * -1)
                        MoveInvCmd.Parameters.AddWithValue("@SQCOGS", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@SQService", True)
                        MoveInvCmd.Parameters.AddWithValue("@SQdecVariance", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@SQdecOnHand", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@SQdecNewOnHand", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitNegTrans", False)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpRev", AddingEntries.Entry(intCounter).RevenueAccountIsOperating)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpExpC", AddingEntries.Entry(intCounter).ExpenseAccountIsOperating)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpExpV", AddingEntries.Entry(intCounter).VarianceAccountIsOperating)

                        MoveInvCmd.ExecuteNonQuery()
                    End If
                Next

                ' A sale takes stock out, so quantity and value are written negative, with
                ' positive amounts in the Out columns, while revenue and COGS keep their positive
                ' sign. Selling 3 at a cost of 15.00 writes decQty -3, decValueOut 15.00 and
                ' decCOGS 15.00.
                For intCounter As Integer = 0 To RemovingEntries.Count - 1
                    If RemovingEntries.Entry(intCounter).IsService = False Then
                        MoveInvCmd.Parameters.Clear()
                        MoveInvCmd.Parameters.AddWithValue("@lngInvTrackID", Me.m_InvTrackID)
                        MoveInvCmd.Parameters.AddWithValue("@strPartNumber", RemovingEntries.Entry(intCounter).PartNumber)
                        MoveInvCmd.Parameters.AddWithValue("@strLocName", RemovingEntries.Entry(intCounter).Location)
                        MoveInvCmd.Parameters.AddWithValue("@intLineNo", RemovingEntries.Entry(intCounter).LineNo)
                        MoveInvCmd.Parameters.AddWithValue("@SQSource", Source)
                        MoveInvCmd.Parameters.AddWithValue("@decQty", RemovingEntries.Entry(intCounter).Qty * -1)
                        MoveInvCmd.Parameters.AddWithValue("@decQtyIn", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@decQtyOut", RemovingEntries.Entry(intCounter).Qty)
                        MoveInvCmd.Parameters.AddWithValue("@decValue", RemovingEntries.Entry(intCounter).AmountAsset * -1)
                        MoveInvCmd.Parameters.AddWithValue("@decValueIn", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@decValueOut", RemovingEntries.Entry(intCounter).AmountAsset)
                        MoveInvCmd.Parameters.AddWithValue("@SQRevenue", RemovingEntries.Entry(intCounter).AmountRevenue)
                        MoveInvCmd.Parameters.AddWithValue("@SQCOGS", RemovingEntries.Entry(intCounter).AmountExp)
                        MoveInvCmd.Parameters.AddWithValue("@SQService", False)
                        Dim decVariance As Decimal
                        If RemovingEntries.Entry(intCounter).AmountVarianceIsCredit = False Then
                            'Greater than 0
                            decVariance = RemovingEntries.Entry(intCounter).AmountVariance
                        Else
                            'Logically this must be less than zero
                            decVariance = RemovingEntries.Entry(intCounter).AmountVariance * -1
                        End If
                        MoveInvCmd.Parameters.AddWithValue("@SQdecVariance", decVariance)
                        MoveInvCmd.Parameters.AddWithValue("@SQdecOnHand", RemovingEntries.Entry(intCounter).OnHandQty)
                        MoveInvCmd.Parameters.AddWithValue("@SQdecNewOnHand", RemovingEntries.Entry(intCounter).OnHandQty - RemovingEntries.Entry(intCounter).Qty)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitNegTrans", Me.IsNegTrans(RemovingEntries.Entry(intCounter).OnHandQty, RemovingEntries.Entry(intCounter).OnHandQty - RemovingEntries.Entry(intCounter).Qty))
                        MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpRev", RemovingEntries.Entry(intCounter).RevenueAccountIsOperating)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpExpC", RemovingEntries.Entry(intCounter).ExpenseAccountIsOperating)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpExpV", RemovingEntries.Entry(intCounter).VarianceAccountIsOperating)
                        MoveInvCmd.ExecuteNonQuery()
                    Else
                        MoveInvCmd.Parameters.Clear()
                        MoveInvCmd.Parameters.AddWithValue("@lngInvTrackID", Me.m_InvTrackID)
                        MoveInvCmd.Parameters.AddWithValue("@strPartNumber", RemovingEntries.Entry(intCounter).PartNumber)
                        MoveInvCmd.Parameters.AddWithValue("@strLocName", DBNull.Value)
                        MoveInvCmd.Parameters.AddWithValue("@intLineNo", RemovingEntries.Entry(intCounter).LineNo)
                        MoveInvCmd.Parameters.AddWithValue("@SQSource", Source)
                        MoveInvCmd.Parameters.AddWithValue("@decQty", RemovingEntries.Entry(intCounter).Qty * -1)
                        MoveInvCmd.Parameters.AddWithValue("@decQtyIn", 0)
                        MoveInvCmd.Parameters.AddWithValue("@decQtyOut", RemovingEntries.Entry(intCounter).Qty)
                        MoveInvCmd.Parameters.AddWithValue("@decValue", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@decValueIn", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@decValueOut", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@SQRevenue", RemovingEntries.Entry(intCounter).AmountRevenue)
                        MoveInvCmd.Parameters.AddWithValue("@SQCOGS", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@SQService", True)
                        MoveInvCmd.Parameters.AddWithValue("@SQdecVariance", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@SQdecOnHand", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@SQdecNewOnHand", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitNegTrans", False)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpRev", RemovingEntries.Entry(intCounter).RevenueAccountIsOperating)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpExpC", RemovingEntries.Entry(intCounter).ExpenseAccountIsOperating)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpExpV", RemovingEntries.Entry(intCounter).VarianceAccountIsOperating)

                        MoveInvCmd.ExecuteNonQuery()
                    End If


                Next
            ' Purchase rows write a literal 0 for revenue. COGS is signed the opposite way from
            ' sales: received lines keep AmountExp and returned lines negate it.
            Case InvEntryType.Purchases
                'We need the command to add to adding and removing entries so lets define it here in this worst case code block.
                Dim MoveInvCmd As New SqlCommand("INSERT INTO tblInvTrackingDT (lngInvTrackID,strPartNumber,strLocName,intLineNo,strSource,decQty,decQtyIn,decQtyOut,decValue,decValueIn,decValueOut,decRevenue,decCOGS,bitService,decVariance,decOnHand,decNewOnHand,bitNegTrans,bitIsOpRev,bitIsOpExpC,bitIsOpExpV) VALUES (@lngInvTrackID,@strPartNumber,@strLocName,@intLineNo,@SQSource,@decQty,@decQtyIn,@decQtyOut,@decValue,@decValueIn,@decValueOut,0,@SQCOGS,@SQbitService,@SQdecVariance,@SQdecOnHand,@SQdecNewOnHand,@SQbitNegTrans,@SQbitIsOpRev,@SQbitIsOpExpC,@SQbitIsOpExpV)", cn)
                MoveInvCmd.Transaction = TRANS

                For intCounter As Integer = 0 To AddingEntries.Count - 1
                    If AddingEntries.Entry(intCounter).IsService = False Then
                        MoveInvCmd.Parameters.Clear()
                        MoveInvCmd.Parameters.AddWithValue("@lngInvTrackID", Me.m_InvTrackID)
                        MoveInvCmd.Parameters.AddWithValue("@strPartNumber", AddingEntries.Entry(intCounter).PartNumber)
                        MoveInvCmd.Parameters.AddWithValue("@strLocName", AddingEntries.Entry(intCounter).Location)
                        MoveInvCmd.Parameters.AddWithValue("@intLineNo", AddingEntries.Entry(intCounter).LineNo)
                        MoveInvCmd.Parameters.AddWithValue("@SQSource", Source)
                        MoveInvCmd.Parameters.AddWithValue("@decQty", AddingEntries.Entry(intCounter).Qty)
                        MoveInvCmd.Parameters.AddWithValue("@decQtyIn", AddingEntries.Entry(intCounter).Qty)
                        MoveInvCmd.Parameters.AddWithValue("@decQtyOut", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@decValue", AddingEntries.Entry(intCounter).AmountAsset)
                        MoveInvCmd.Parameters.AddWithValue("@decValueIn", AddingEntries.Entry(intCounter).AmountAsset)
                        MoveInvCmd.Parameters.AddWithValue("@decValueOut", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@SQCOGS", AddingEntries.Entry(intCounter).AmountExp)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitService", False)
                        Dim decVariance As Decimal
                        If AddingEntries.Entry(intCounter).AmountVarianceIsCredit = False Then
                            'Greater than 0
                            decVariance = AddingEntries.Entry(intCounter).AmountVariance
                        Else
                            'Logically this must be less than zero
                            decVariance = AddingEntries.Entry(intCounter).AmountVariance * -1
                        End If
                        MoveInvCmd.Parameters.AddWithValue("@SQdecVariance", decVariance)
                        MoveInvCmd.Parameters.AddWithValue("@SQdecOnHand", AddingEntries.Entry(intCounter).OnHandQty)
                        MoveInvCmd.Parameters.AddWithValue("@SQdecNewOnHand", AddingEntries.Entry(intCounter).OnHandQty + AddingEntries.Entry(intCounter).Qty)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitNegTrans", Me.IsNegTrans(AddingEntries.Entry(intCounter).OnHandQty, AddingEntries.Entry(intCounter).OnHandQty + AddingEntries.Entry(intCounter).Qty))
                        MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpRev", AddingEntries.Entry(intCounter).RevenueAccountIsOperating)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpExpC", AddingEntries.Entry(intCounter).ExpenseAccountIsOperating)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpExpV", AddingEntries.Entry(intCounter).VarianceAccountIsOperating)
                        MoveInvCmd.ExecuteNonQuery()
                    Else
                        MoveInvCmd.Parameters.Clear()
                        MoveInvCmd.Parameters.AddWithValue("@lngInvTrackID", Me.m_InvTrackID)
                        MoveInvCmd.Parameters.AddWithValue("@strPartNumber", AddingEntries.Entry(intCounter).PartNumber)
                        MoveInvCmd.Parameters.AddWithValue("@strLocName", DBNull.Value)
                        MoveInvCmd.Parameters.AddWithValue("@intLineNo", AddingEntries.Entry(intCounter).LineNo)
                        MoveInvCmd.Parameters.AddWithValue("@SQSource", Source)
                        MoveInvCmd.Parameters.AddWithValue("@decQty", AddingEntries.Entry(intCounter).Qty)
                        MoveInvCmd.Parameters.AddWithValue("@decQtyIn", AddingEntries.Entry(intCounter).Qty)
                        MoveInvCmd.Parameters.AddWithValue("@decQtyOut", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@decValue", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@decValueIn", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@decValueOut", Decimal.Zero)
                        ' A service purchase row records its expense as COGS even though its value
                        ' columns are zero.
                        MoveInvCmd.Parameters.AddWithValue("@SQCOGS", AddingEntries.Entry(intCounter).AmountExp)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitService", True)
                        MoveInvCmd.Parameters.AddWithValue("@SQdecVariance", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@SQdecOnHand", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@SQdecNewOnHand", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitNegTrans", False)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpRev", AddingEntries.Entry(intCounter).RevenueAccountIsOperating)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpExpC", AddingEntries.Entry(intCounter).ExpenseAccountIsOperating)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpExpV", AddingEntries.Entry(intCounter).VarianceAccountIsOperating)
                        MoveInvCmd.ExecuteNonQuery()

                    End If
                Next

                For intCounter As Integer = 0 To RemovingEntries.Count - 1
                    If RemovingEntries.Entry(intCounter).IsService = False Then
                        MoveInvCmd.Parameters.Clear()
                        MoveInvCmd.Parameters.AddWithValue("@lngInvTrackID", Me.m_InvTrackID)
                        MoveInvCmd.Parameters.AddWithValue("@strPartNumber", RemovingEntries.Entry(intCounter).PartNumber)
                        MoveInvCmd.Parameters.AddWithValue("@strLocName", RemovingEntries.Entry(intCounter).Location)
                        MoveInvCmd.Parameters.AddWithValue("@intLineNo", RemovingEntries.Entry(intCounter).LineNo)
                        MoveInvCmd.Parameters.AddWithValue("@SQSource", Source)
                        MoveInvCmd.Parameters.AddWithValue("@decQty", RemovingEntries.Entry(intCounter).Qty * -1)
                        MoveInvCmd.Parameters.AddWithValue("@decQtyIn", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@decQtyOut", RemovingEntries.Entry(intCounter).Qty)
                        MoveInvCmd.Parameters.AddWithValue("@decValue", RemovingEntries.Entry(intCounter).AmountAsset * -1)
                        MoveInvCmd.Parameters.AddWithValue("@decValueIn", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@decValueOut", RemovingEntries.Entry(intCounter).AmountAsset)
                        ' Purchase returns store AmountExp negated, so an expense credit of 20.00
                        ' becomes -20.00.
                        MoveInvCmd.Parameters.AddWithValue("@SQCOGS", RemovingEntries.Entry(intCounter).AmountExp * -1)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitService", False)
                        Dim decVariance As Decimal
                        If RemovingEntries.Entry(intCounter).AmountVarianceIsCredit = False Then
                            'Greater than 0
                            decVariance = RemovingEntries.Entry(intCounter).AmountVariance
                        Else
                            'Logically this must be less than zero
                            decVariance = RemovingEntries.Entry(intCounter).AmountVariance * -1
                        End If
                        MoveInvCmd.Parameters.AddWithValue("@SQdecVariance", decVariance)
                        MoveInvCmd.Parameters.AddWithValue("@SQdecOnHand", RemovingEntries.Entry(intCounter).OnHandQty)
                        MoveInvCmd.Parameters.AddWithValue("@SQdecNewOnHand", RemovingEntries.Entry(intCounter).OnHandQty - RemovingEntries.Entry(intCounter).Qty)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitNegTrans", Me.IsNegTrans(RemovingEntries.Entry(intCounter).OnHandQty, RemovingEntries.Entry(intCounter).OnHandQty - RemovingEntries.Entry(intCounter).Qty))
                        MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpRev", RemovingEntries.Entry(intCounter).RevenueAccountIsOperating)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpExpC", RemovingEntries.Entry(intCounter).ExpenseAccountIsOperating)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpExpV", RemovingEntries.Entry(intCounter).VarianceAccountIsOperating)
                        MoveInvCmd.ExecuteNonQuery()
                    Else
                        MoveInvCmd.Parameters.Clear()
                        MoveInvCmd.Parameters.AddWithValue("@lngInvTrackID", Me.m_InvTrackID)
                        MoveInvCmd.Parameters.AddWithValue("@strPartNumber", RemovingEntries.Entry(intCounter).PartNumber)
                        MoveInvCmd.Parameters.AddWithValue("@strLocName", DBNull.Value)
                        MoveInvCmd.Parameters.AddWithValue("@intLineNo", RemovingEntries.Entry(intCounter).LineNo)
                        MoveInvCmd.Parameters.AddWithValue("@SQSource", Source)
                        MoveInvCmd.Parameters.AddWithValue("@decQty", RemovingEntries.Entry(intCounter).Qty * -1)
                        MoveInvCmd.Parameters.AddWithValue("@decQtyIn", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@decQtyOut", RemovingEntries.Entry(intCounter).Qty)
                        MoveInvCmd.Parameters.AddWithValue("@decValue", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@decValueIn", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@decValueOut", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@SQCOGS", RemovingEntries.Entry(intCounter).AmountExp * -1)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitService", True)
                        MoveInvCmd.Parameters.AddWithValue("@SQdecVariance", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@SQdecOnHand", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@SQdecNewOnHand", Decimal.Zero)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitNegTrans", False)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpRev", RemovingEntries.Entry(intCounter).RevenueAccountIsOperating)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpExpC", RemovingEntries.Entry(intCounter).ExpenseAccountIsOperating)
                        MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpExpV", RemovingEntries.Entry(intCounter).VarianceAccountIsOperating)
                        MoveInvCmd.ExecuteNonQuery()

                    End If
                Next
            ' Adjustment rows carry a literal 0 for revenue and bitService. uCommitJournal throws
            ' for service and cost adjustments, so every line reaching here is a stock line and is
            ' written with its location and stock figures.
            Case InvEntryType.Adjustments
                'We need the command to add to adding and removing entries so lets define it here in this worst case code block.
                Dim MoveInvCmd As New SqlCommand("INSERT INTO tblInvTrackingDT (lngInvTrackID,strPartNumber,strLocName,intLineNo,strSource,decQty,decQtyIn,decQtyOut,decValue,decValueIn,decValueOut,decRevenue,decCOGS,bitService,decVariance,decOnHand,decNewOnHand,bitNegTrans,bitIsOpRev,bitIsOpExpC,bitIsOpExpV) VALUES (@lngInvTrackID,@strPartNumber,@strLocName,@intLineNo,@SQSource,@decQty,@decQtyIn,@decQtyOut,@decValue,@decValueIn,@decValueOut,0,@SQdecCOGS,0,@SQdecVariance,@SQdecOnHand,@SQdecNewOnHand,@SQbitNegTrans,@SQbitIsOpRev,@SQbitIsOpExpC,@SQbitIsOpExpV)", cn)
                MoveInvCmd.Transaction = TRANS

                For intCounter As Integer = 0 To AddingEntries.Count - 1
                    MoveInvCmd.Parameters.Clear()
                    MoveInvCmd.Parameters.AddWithValue("@lngInvTrackID", Me.m_InvTrackID)
                    MoveInvCmd.Parameters.AddWithValue("@strPartNumber", AddingEntries.Entry(intCounter).PartNumber)
                    MoveInvCmd.Parameters.AddWithValue("@strLocName", AddingEntries.Entry(intCounter).Location)
                    MoveInvCmd.Parameters.AddWithValue("@intLineNo", AddingEntries.Entry(intCounter).LineNo)
                    MoveInvCmd.Parameters.AddWithValue("@SQSource", Source)
                    MoveInvCmd.Parameters.AddWithValue("@decQty", AddingEntries.Entry(intCounter).Qty)
                    MoveInvCmd.Parameters.AddWithValue("@decQtyIn", AddingEntries.Entry(intCounter).Qty)
                    MoveInvCmd.Parameters.AddWithValue("@decQtyOut", Decimal.Zero)
                    MoveInvCmd.Parameters.AddWithValue("@decValue", AddingEntries.Entry(intCounter).AmountAsset)
                    MoveInvCmd.Parameters.AddWithValue("@decValueIn", AddingEntries.Entry(intCounter).AmountAsset)
                    MoveInvCmd.Parameters.AddWithValue("@decValueOut", Decimal.Zero)
                    MoveInvCmd.Parameters.AddWithValue("@SQdecCOGS", AddingEntries.Entry(intCounter).AmountExp)
                    Dim decVariance As Decimal
                    If AddingEntries.Entry(intCounter).AmountVarianceIsCredit = False Then
                        'Greater than 0
                        decVariance = AddingEntries.Entry(intCounter).AmountVariance
                    Else
                        'Logically this must be less than zero
                        decVariance = AddingEntries.Entry(intCounter).AmountVariance * -1
                    End If
                    MoveInvCmd.Parameters.AddWithValue("@SQdecVariance", decVariance)
                    MoveInvCmd.Parameters.AddWithValue("@SQdecOnHand", AddingEntries.Entry(intCounter).OnHandQty)
                    MoveInvCmd.Parameters.AddWithValue("@SQdecNewOnHand", AddingEntries.Entry(intCounter).OnHandQty + AddingEntries.Entry(intCounter).Qty)
                    MoveInvCmd.Parameters.AddWithValue("@SQbitNegTrans", Me.IsNegTrans(AddingEntries.Entry(intCounter).OnHandQty, AddingEntries.Entry(intCounter).OnHandQty + AddingEntries.Entry(intCounter).Qty))
                    MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpRev", AddingEntries.Entry(intCounter).RevenueAccountIsOperating)
                    MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpExpC", AddingEntries.Entry(intCounter).ExpenseAccountIsOperating)
                    MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpExpV", AddingEntries.Entry(intCounter).VarianceAccountIsOperating)
                    MoveInvCmd.ExecuteNonQuery()
                Next

                For intCounter As Integer = 0 To RemovingEntries.Count - 1
                    MoveInvCmd.Parameters.Clear()
                    MoveInvCmd.Parameters.AddWithValue("@lngInvTrackID", Me.m_InvTrackID)
                    MoveInvCmd.Parameters.AddWithValue("@strPartNumber", RemovingEntries.Entry(intCounter).PartNumber)
                    MoveInvCmd.Parameters.AddWithValue("@strLocName", RemovingEntries.Entry(intCounter).Location)
                    MoveInvCmd.Parameters.AddWithValue("@intLineNo", RemovingEntries.Entry(intCounter).LineNo)
                    MoveInvCmd.Parameters.AddWithValue("@SQSource", Source)
                    MoveInvCmd.Parameters.AddWithValue("@decQty", RemovingEntries.Entry(intCounter).Qty * -1)
                    MoveInvCmd.Parameters.AddWithValue("@decQtyIn", Decimal.Zero)
                    MoveInvCmd.Parameters.AddWithValue("@decQtyOut", RemovingEntries.Entry(intCounter).Qty)
                    MoveInvCmd.Parameters.AddWithValue("@decValue", RemovingEntries.Entry(intCounter).AmountAsset * -1)
                    MoveInvCmd.Parameters.AddWithValue("@decValueIn", Decimal.Zero)
                    MoveInvCmd.Parameters.AddWithValue("@decValueOut", RemovingEntries.Entry(intCounter).AmountAsset)
                    MoveInvCmd.Parameters.AddWithValue("@SQdecCOGS", RemovingEntries.Entry(intCounter).AmountExp * -1)
                    Dim decVariance As Decimal
                    If RemovingEntries.Entry(intCounter).AmountVarianceIsCredit = False Then
                        'Greater than 0
                        decVariance = RemovingEntries.Entry(intCounter).AmountVariance
                    Else
                        'Logically this must be less than zero
                        decVariance = RemovingEntries.Entry(intCounter).AmountVariance * -1
                    End If
                    MoveInvCmd.Parameters.AddWithValue("@SQdecVariance", decVariance)
                    MoveInvCmd.Parameters.AddWithValue("@SQdecOnHand", RemovingEntries.Entry(intCounter).OnHandQty)
                    MoveInvCmd.Parameters.AddWithValue("@SQdecNewOnHand", RemovingEntries.Entry(intCounter).OnHandQty - RemovingEntries.Entry(intCounter).Qty)
                    MoveInvCmd.Parameters.AddWithValue("@SQbitNegTrans", Me.IsNegTrans(RemovingEntries.Entry(intCounter).OnHandQty, RemovingEntries.Entry(intCounter).OnHandQty - RemovingEntries.Entry(intCounter).Qty))
                    MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpRev", RemovingEntries.Entry(intCounter).RevenueAccountIsOperating)
                    MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpExpC", RemovingEntries.Entry(intCounter).ExpenseAccountIsOperating)
                    MoveInvCmd.Parameters.AddWithValue("@SQbitIsOpExpV", RemovingEntries.Entry(intCounter).VarianceAccountIsOperating)
                    MoveInvCmd.ExecuteNonQuery()
                Next
        End Select

        ' Set only after the header and all detail rows have been inserted; an exception before
        ' this point leaves the flag False.
        m_InvTransCommitted = True

    End Sub

    ''' <summary>
    ''' Returns True when on-hand was below zero before the line or is below zero after it. Moves
    ''' from 3 to -2 and from -4 to 6 are both negative transactions; 0 to 5 is not.
    ''' </summary>
    Private Function IsNegTrans(ByVal Onhand As Decimal, ByVal NewOnHand As Decimal) As Boolean
        If Onhand < 0 Then
            Return True
        ElseIf NewOnHand < 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Looks up the account's class in tblAccounts inside TRANS and reports whether it is one of
    ''' the four classes listed below. An account number with no row gives Nothing, which CType
    ''' turns into 0, so it counts as not operating. A NULL intAccClass would throw
    ''' InvalidCastException.
    ''' </summary>
    Private Function IsOperating(ByVal AccountNumber As Integer) As Boolean

        Dim AccountTypeCmd As New SqlCommand("SELECT intAccClass FROM tblAccounts WHERE intGLNumber = @SQGlNumber", cn)
        AccountTypeCmd.Transaction = TRANS
        AccountTypeCmd.Parameters.AddWithValue("@SQGlNumber", AccountNumber)
        Select Case CType(AccountTypeCmd.ExecuteScalar, Integer)
            Case 29
                'Revenue Operating
                Return True
            Case 30
                'Expense Operating (Depreciation)
                Return True
            Case 35
                'Cost of Goods Sold Operating
                Return True
            Case 36
                'Expenses Operating
                Return True
            Case Else
                'Not an operating account
                Return False
        End Select

    End Function

    ''' <summary>
    ''' The numeric values are not written anywhere by this class; they only select branches in Add
    ''' and in both commit methods.
    ''' </summary>
    Friend Enum InvEntryType
        Purchases = 0
        Sales = 1
        Adjustments = 2
    End Enum

    ''' <summary>
    ''' A typed wrapper over CollectionBase for the removing lines. Entry indexes from 0 in
    ''' insertion order, and an index outside 0 to Count - 1 throws ArgumentOutOfRangeException from
    ''' the inner list.
    ''' </summary>
    Private Class cl_RemovingEntries
        Inherits System.Collections.CollectionBase

        Friend Sub Add(ByVal EntryObject As clInvEntryLine)
            Me.InnerList.Add(EntryObject)
        End Sub

        Default Friend ReadOnly Property Entry(ByVal Index As Integer) As clInvEntryLine
            Get
                Return CType(Me.InnerList(Index), clInvEntryLine)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Identical to cl_RemovingEntries. The list a line sits in, not the sign of its quantity,
    ''' tells the commit passes whether to add or subtract it.
    ''' </summary>
    Private Class cl_AddingEntries
        Inherits System.Collections.CollectionBase

        Friend Sub Add(ByVal EntryObject As clInvEntryLine)
            Me.InnerList.Add(EntryObject)
        End Sub

        Default Friend ReadOnly Property Entry(ByVal Index As Integer) As clInvEntryLine
            Get
                Return CType(Me.InnerList(Index), clInvEntryLine)
            End Get
        End Property
    End Class

    Default Friend ReadOnly Property Entries(ByVal Index As Integer) As clInvEntryLine
        Get
            If Index <= (AddingEntries.Count - 1) Then
                Return AddingEntries.Entry(Index)
            Else
                Dim tmpIndex As Integer = Index - AddingEntries.Count
                Return RemovingEntries.Entry(tmpIndex)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Matches the range Entries accepts, which is 0 to EntriesCount - 1.
    ''' </summary>
    Friend ReadOnly Property EntriesCount() As Integer
        Get
            Return (AddingEntries.Count + RemovingEntries.Count)
        End Get
    End Property

    ''' <summary>
    ''' Gives direct access to one list by its own 0-based index, without the offset that Entries
    ''' applies.
    ''' </summary>
    Friend ReadOnly Property AddEntries(ByVal Index As Integer) As clInvEntryLine
        Get
            Return AddingEntries.Entry(Index)
        End Get
    End Property

    Friend ReadOnly Property AddEntriesCount() As Integer
        Get
            Return AddingEntries.Count
        End Get
    End Property

    Friend ReadOnly Property RemoveEntries(ByVal Index As Integer) As clInvEntryLine
        Get
            Return RemovingEntries.Entry(Index)
        End Get
    End Property

    Friend ReadOnly Property RemoveEntriesCount() As Integer
        Get
            Return RemovingEntries.Count
        End Get
    End Property

    ''' <summary>
    ''' Valid from construction onward, before uCommitInvTrans has inserted any row that uses it.
    ''' </summary>
    Friend ReadOnly Property InvTrackingID() As Long
        Get
            Return m_InvTrackID
        End Get
    End Property

End Class
