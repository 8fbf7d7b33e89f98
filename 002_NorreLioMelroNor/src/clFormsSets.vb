''' <summary>
''' Works out which report file (.rpt) and printer to use for each kind of document, at two scopes
''' kept in the database. The constructor loads one global row and this machine's row from tblForms,
''' plus this machine's printer row from tblFormsP. The parameterless getters then pick the machine
''' value, else the global value, else a built-in path under the Forms folder beside the executable.
''' The Update* and Read* properties edit and inspect one scope in memory only; nothing is written
''' until SaveSet replaces the stored row for that scope. The Delete* methods remove stored rows but
''' leave the loaded values untouched.
''' </summary>
Friend Class clFormsSets
    ''' <summary>
    ''' Built-in fallback paths, built once per instance from Application.StartupPath. For example,
    ''' PL_DefFormPO becomes "&lt;startup folder&gt;\Forms\Purch Order.rpt". They are never loaded
    ''' from or saved to the database. A getter returns one only when both the machine value and the
    ''' global value are empty.
    ''' </summary>
    Dim PL_DefFormPO As String = Application.StartupPath & "\Forms\Purch Order.rpt"
    Dim PL_DefFormPI As String = Application.StartupPath & "\Forms\Purch Invoice.rpt"
    Dim PL_DefFormRQ As String = Application.StartupPath & "\Forms\Requisition.rpt"
    Dim PL_DefFormQU As String = Application.StartupPath & "\Forms\Sales Quote.rpt"
    Dim PL_DefFormSO As String = Application.StartupPath & "\Forms\Sales Order.rpt"
    Dim PL_DefFormIN As String = Application.StartupPath & "\Forms\Invoice.rpt"
    Dim PL_DefFormDN As String = Application.StartupPath & "\Forms\Delivery Note.rpt"
    Dim PL_DefFormST As String = Application.StartupPath & "\Forms\Statement.rpt"
    Dim PL_DefFormRC As String = Application.StartupPath & "\Forms\Receipts.rpt"
    Dim PL_DefFormRM As String = Application.StartupPath & "\Forms\Remittance.rpt"
    ''' <summary>
    ''' The fallback for INVCOPY; the duplicate, carbon and other-invoice getters have no fallback
    ''' path and return "" instead.
    ''' </summary>
    Dim PL_DefFormCopy As String = Application.StartupPath & "\Forms\CopyInvoice.rpt"
    Dim PL_DefFormSTBBF As String = Application.StartupPath & "\Forms\Statement Bal Forward.rpt"
    ''' <summary>
    ''' Fallbacks for the three collection-letter getters (Collection1 to Collection3), in that
    ''' order.
    ''' </summary>
    Dim PL_DefFormCol1 As String = Application.StartupPath & "\Forms\CollectionLtrRem.rpt"
    Dim PL_DefFormCol2 As String = Application.StartupPath & "\Forms\CollectionLtrDem.rpt"
    Dim PL_DefFormCol3 As String = Application.StartupPath & "\Forms\CollectionLtrLgl.rpt"

    ''' <summary>
    ''' Global-scope values: one per column of the tblForms row whose bitGlobal is 1. They stay ""
    ''' when no such row exists. Update* with FormsSet.GlobalSet overwrites them, and
    ''' SaveSet(GlobalSet) persists them.
    ''' </summary>
    Dim FormIN As String = ""
    Dim FormCopy As String = ""
    Dim FormDup As String = ""
    Dim FormCarbon As String = ""
    Dim FormOtherInv As String = ""
    Dim FormPO As String = ""
    Dim FormPI As String = ""
    Dim FormRQ As String = ""
    Dim FormQU As String = ""
    Dim FormSO As String = ""
    Dim FormDN As String = ""
    Dim FormST As String = ""
    Dim FormSTBBF As String = ""
    Dim FormRC As String = ""
    Dim FormRM As String = ""
    ''' <summary>
    ''' The two e-mail values share the forms row (columns 9 and 10) but are text with no file
    ''' fallback, so the resolved getters can return "".
    ''' </summary>
    Dim RecEmail As String = ""
    Dim PayEmail As String = ""
    Dim FormCol1 As String = ""
    Dim FormCol2 As String = ""
    Dim FormCol3 As String = ""

    ''' <summary>
    ''' Machine-scope values, loaded from the tblForms row with bitGlobal = 0 whose strMachine
    ''' equals this computer's name. A non-empty value here wins over the global one in every
    ''' resolved getter.
    ''' </summary>
    Dim LCLFormIN As String = ""
    Dim LCLFormCopy As String = ""
    Dim LCLFormDup As String = ""
    Dim LCLFormCarbon As String = ""
    Dim LCLFormOtherInv As String = ""
    Dim LCLFormPO As String = ""
    Dim LCLFormPI As String = ""
    Dim LCLFormRQ As String = ""
    Dim LCLFormQU As String = ""
    Dim LCLFormSO As String = ""
    Dim LCLFormDN As String = ""
    Dim LCLFormST As String = ""
    Dim LCLFormSTBBF As String = ""
    Dim LCLFormRC As String = ""
    Dim LCLFormRM As String = ""
    Dim LCLRecEmail As String = ""
    Dim LCLPayEmail As String = ""
    Dim LCLFormCol1 As String = ""
    Dim LCLFormCol2 As String = ""
    Dim LCLFormCol3 As String = ""

    ''' <summary>
    ''' Printer names exist only at machine scope and come from tblFormsP. Unlike the forms, they
    ''' have no global value and no default, so an unset printer reads as "".
    ''' </summary>
    Dim LCLPrinterIN As String = ""
    Dim LCLPrinterCopy As String = ""
    Dim LCLPrinterDup As String = ""
    Dim LCLPrinterCarbon As String = ""
    Dim LCLPrinterOtherInv As String = ""
    Dim LCLPrinterPO As String = ""
    Dim LCLPrinterPI As String = ""
    Dim LCLPrinterRQ As String = ""
    Dim LCLPrinterQU As String = ""
    Dim LCLPrinterSO As String = ""
    Dim LCLPrinterDN As String = ""
    Dim LCLPrinterST As String = ""
    Dim LCLPrinterSTBBF As String = ""
    Dim LCLPrinterRC As String = ""
    Dim LCLPrinterRM As String = ""

    ''' <summary>
    ''' Printers for the three collection letters, read from tblFormsP columns 16 to 18 and written
    ''' back in the same positions by SaveSet.
    ''' </summary>
    Dim LCLPrinterFormCol1 As String = ""
    Dim LCLPrinterFormCol2 As String = ""
    Dim LCLPrinterFormCol3 As String = ""

    ''All Normal Forms Start From Here
    Public Sub New()
        ' Records whether this constructor opened cn itself. Finally then closes cn only in that
        ' case, so a connection that was already open on entry stays open.
        Dim ifDisconnect As Boolean = False
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                ifDisconnect = True
            End If
            Dim sqcmd As SqlClient.SqlCommand
            ' SELECT * means the fields are taken by column position, not by name. The index
            ' mapping below must match the positional INSERT in SaveSet, so reordering the table's
            ' columns would shuffle the values.
            sqcmd = New SqlClient.SqlCommand("SELECT * FROM tblForms WHERE bitGlobal = 1", cn)
            Using sqDr As SqlClient.SqlDataReader = sqcmd.ExecuteReader
                ' With no global row, every global field keeps "" and the resolved getters fall
                ' through to machine values or defaults. Only the first returned row is read;
                ' SaveSet deletes before inserting to keep one row per scope.
                If sqDr.HasRows() Then
                    sqDr.Read()
                    ' Each column read must be non-null, because converting DBNull.Value to String
                    ' throws. That exception reaches the Catch below and propagates out of the
                    ' constructor.
                    FormPO = sqDr.Item(0)
                    FormPI = sqDr.Item(1)
                    FormQU = sqDr.Item(2)
                    FormSO = sqDr.Item(3)
                    FormIN = sqDr.Item(4)
                    FormDN = sqDr.Item(5)
                    FormST = sqDr.Item(6)
                    FormRC = sqDr.Item(7)
                    FormRM = sqDr.Item(8)
                    RecEmail = sqDr.Item(9)
                    PayEmail = sqDr.Item(10)
                    FormCopy = sqDr.Item(11)
                    FormDup = sqDr.Item(12)
                    FormCarbon = sqDr.Item(13)
                    FormOtherInv = sqDr.Item(14)
                    FormRQ = sqDr.Item(15)
                    ' Indexes 16 and 17 are skipped: SaveSet fills them with the global flag (1 or
                    ' 0) and the machine name (NULL for the global row). The statement and
                    ' collection columns therefore start at 18.
                    FormSTBBF = sqDr.Item(18)
                    FormCol1 = sqDr.Item(19)
                    FormCol2 = sqDr.Item(20)
                    FormCol3 = sqDr.Item(21)
                End If
                sqDr.Close()
            End Using
            ' By this point the previous reader has been closed, so the same cn can run the next
            ' command. The machine row is chosen by Environment.MachineName, so a computer whose
            ' name differs from the stored strMachine finds no row and uses only global values and
            ' defaults.
            sqcmd = New SqlClient.SqlCommand("SELECT * FROM tblForms WHERE bitGlobal = 0 AND strMachine = @SQMachName", cn)
            sqcmd.Parameters.AddWithValue("@SQMachName", System.Environment.MachineName)
            Using sqDr As SqlClient.SqlDataReader = sqcmd.ExecuteReader
                ' The machine row uses the same column layout as the global row, so the indexes
                ' match the block above, with 16 and 17 again skipped.
                If sqDr.HasRows() Then
                    sqDr.Read()
                    LCLFormPO = sqDr.Item(0)
                    LCLFormPI = sqDr.Item(1)
                    LCLFormQU = sqDr.Item(2)
                    LCLFormSO = sqDr.Item(3)
                    LCLFormIN = sqDr.Item(4)
                    LCLFormDN = sqDr.Item(5)
                    LCLFormST = sqDr.Item(6)
                    LCLFormRC = sqDr.Item(7)
                    LCLFormRM = sqDr.Item(8)
                    LCLRecEmail = sqDr.Item(9)
                    LCLPayEmail = sqDr.Item(10)
                    LCLFormCopy = sqDr.Item(11)
                    LCLFormDup = sqDr.Item(12)
                    LCLFormCarbon = sqDr.Item(13)
                    LCLFormOtherInv = sqDr.Item(14)
                    LCLFormRQ = sqDr.Item(15)
                    LCLFormSTBBF = sqDr.Item(18)
                    LCLFormCol1 = sqDr.Item(19)
                    LCLFormCol2 = sqDr.Item(20)
                    LCLFormCol3 = sqDr.Item(21)
                End If
                sqDr.Close()
            End Using

            ' tblFormsP has no e-mail columns, so its indexes shift relative to tblForms. For
            ' example, the copy printer is column 9 here, whereas the copy form is column 11
            ' there. Index 14 holds the machine name and is skipped.
            sqcmd = New SqlClient.SqlCommand("SELECT * FROM tblFormsP WHERE strMachine = @SQMachName", cn)
            sqcmd.Parameters.AddWithValue("@SQMachName", System.Environment.MachineName)
            Using sqDr As SqlClient.SqlDataReader = sqcmd.ExecuteReader
                If sqDr.HasRows() Then
                    sqDr.Read()
                    LCLPrinterPO = sqDr.Item(0)
                    LCLPrinterPI = sqDr.Item(1)
                    LCLPrinterQU = sqDr.Item(2)
                    LCLPrinterSO = sqDr.Item(3)
                    LCLPrinterIN = sqDr.Item(4)
                    LCLPrinterDN = sqDr.Item(5)
                    LCLPrinterST = sqDr.Item(6)
                    LCLPrinterRC = sqDr.Item(7)
                    LCLPrinterRM = sqDr.Item(8)
                    LCLPrinterCopy = sqDr.Item(9)
                    LCLPrinterDup = sqDr.Item(10)
                    LCLPrinterCarbon = sqDr.Item(11)
                    LCLPrinterOtherInv = sqDr.Item(12)
                    LCLPrinterRQ = sqDr.Item(13)
                    LCLPrinterSTBBF = sqDr.Item(15)
                    LCLPrinterFormCol1 = sqDr.Item(16)
                    LCLPrinterFormCol2 = sqDr.Item(17)
                    LCLPrinterFormCol3 = sqDr.Item(18)
                End If
                sqDr.Close()
            End Using
        Catch ex As Exception
            ' Any failure while loading (a failed open, a missing column, a null value) leaves the
            ' constructor unfinished, so the caller gets no instance. The Finally block still runs
            ' first.
            Throw ex
        Finally
            If ifDisconnect Then
                Try
                    ' cn.State is converted to Boolean here: Closed is 0 and gives False, while
                    ' any other state is non-zero and gives True. Errors from Close are swallowed
                    ' so they cannot replace an exception already in flight.
                    If cn.State Then cn.Close()
                Catch
                End Try
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Resolution order is machine, then global, then default. Len treats Nothing and "" alike as
    ''' 0. For example, if LCLFormPO is "" and FormPO is "G.rpt", the result is "G.rpt"; if both are
    ''' empty, it is PL_DefFormPO.
    ''' </summary>
    Friend ReadOnly Property PO() As String
        Get
            If Len(LCLFormPO) > 0 Then
                Return LCLFormPO
            ElseIf Len(FormPO) > 0 Then
                Return FormPO
            Else
                Return PL_DefFormPO
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same three-step resolution as PO, using the purchase-invoice fields and their default path.
    ''' </summary>
    Friend ReadOnly Property PI() As String
        Get
            If Len(LCLFormPI) > 0 Then
                Return LCLFormPI
            ElseIf Len(FormPI) > 0 Then
                Return FormPI
            Else
                Return PL_DefFormPI
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same resolution, over the quote fields and PL_DefFormQU.
    ''' </summary>
    Friend ReadOnly Property QU() As String
        Get
            If Len(LCLFormQU) > 0 Then
                Return LCLFormQU
            ElseIf Len(FormQU) > 0 Then
                Return FormQU
            Else
                Return PL_DefFormQU
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same resolution, over the sales-order fields and PL_DefFormSO.
    ''' </summary>
    Friend ReadOnly Property SO() As String
        Get
            If Len(LCLFormSO) > 0 Then
                Return LCLFormSO
            ElseIf Len(FormSO) > 0 Then
                Return FormSO
            Else
                Return PL_DefFormSO
            End If
        End Get
    End Property

    ''' <summary>
    ''' Uses FormIN and LCLFormIN (columns 4 in tblForms) and falls back to Invoice.rpt.
    ''' </summary>
    Friend ReadOnly Property INV() As String
        Get
            If Len(LCLFormIN) > 0 Then
                Return LCLFormIN
            ElseIf Len(FormIN) > 0 Then
                Return FormIN
            Else
                Return PL_DefFormIN
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same resolution, over the delivery-note fields and PL_DefFormDN.
    ''' </summary>
    Friend ReadOnly Property DN() As String
        Get
            If Len(LCLFormDN) > 0 Then
                Return LCLFormDN
            ElseIf Len(FormDN) > 0 Then
                Return FormDN
            Else
                Return PL_DefFormDN
            End If
        End Get
    End Property

    ''' <summary>
    ''' Resolves the plain statement form; the balance-forward variant is resolved separately by
    ''' STBBF, and the two never fall back to each other.
    ''' </summary>
    Friend ReadOnly Property ST() As String
        Get
            If Len(LCLFormST) > 0 Then
                Return LCLFormST
            ElseIf Len(FormST) > 0 Then
                Return FormST
            Else
                Return PL_DefFormST
            End If
        End Get
    End Property

    ''' <summary>
    ''' Its stored values sit at column 18, after the flag and machine columns, but the resolution
    ''' is identical to the other forms.
    ''' </summary>
    Friend ReadOnly Property STBBF() As String
        Get
            If Len(LCLFormSTBBF) > 0 Then
                Return LCLFormSTBBF
            ElseIf Len(FormSTBBF) > 0 Then
                Return FormSTBBF
            Else
                Return PL_DefFormSTBBF
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same resolution, over the receipt fields and PL_DefFormRC.
    ''' </summary>
    Friend ReadOnly Property RC() As String
        Get
            If Len(LCLFormRC) > 0 Then
                Return LCLFormRC
            ElseIf Len(FormRC) > 0 Then
                Return FormRC
            Else
                Return PL_DefFormRC
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same resolution, over the remittance fields and PL_DefFormRM.
    ''' </summary>
    Friend ReadOnly Property RM() As String
        Get
            If Len(LCLFormRM) > 0 Then
                Return LCLFormRM
            ElseIf Len(FormRM) > 0 Then
                Return FormRM
            Else
                Return PL_DefFormRM
            End If
        End Get
    End Property

    ''' <summary>
    ''' Ends in "" rather than a path when neither scope has a value, so callers must handle an
    ''' empty result.
    ''' </summary>
    Friend ReadOnly Property ReceivablesEmail() As String
        Get
            If Len(LCLRecEmail) > 0 Then
                Return LCLRecEmail
            ElseIf Len(RecEmail) > 0 Then
                Return RecEmail
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same machine-then-global rule as ReceivablesEmail, also ending in "" when neither is set.
    ''' </summary>
    Friend ReadOnly Property PayablesEmail() As String
        Get
            If Len(LCLPayEmail) > 0 Then
                Return LCLPayEmail
            ElseIf Len(PayEmail) > 0 Then
                Return PayEmail
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Falls back to CopyInvoice.rpt; it is the only invoice variant here with a built-in default.
    ''' </summary>
    Friend ReadOnly Property INVCOPY() As String
        Get
            If Len(LCLFormCopy) > 0 Then
                Return LCLFormCopy
            ElseIf Len(FormCopy) > 0 Then
                Return FormCopy
            Else
                Return PL_DefFormCopy
            End If
        End Get
    End Property

    ''' <summary>
    ''' With neither scope set, returns "" instead of a path.
    ''' </summary>
    Friend ReadOnly Property INVDUPLICATE() As String
        Get
            If Len(LCLFormDup) > 0 Then
                Return LCLFormDup
            ElseIf Len(FormDup) > 0 Then
                Return FormDup
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Like INVDUPLICATE, returns "" when neither scope has a value.
    ''' </summary>
    Friend ReadOnly Property INVCARBON() As String
        Get
            If Len(LCLFormCarbon) > 0 Then
                Return LCLFormCarbon
            ElseIf Len(FormCarbon) > 0 Then
                Return FormCarbon
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Like INVDUPLICATE, returns "" when neither scope has a value.
    ''' </summary>
    Friend ReadOnly Property INVOTHER() As String
        Get
            If Len(LCLFormOtherInv) > 0 Then
                Return LCLFormOtherInv
            ElseIf Len(FormOtherInv) > 0 Then
                Return FormOtherInv
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same resolution, over the requisition fields and PL_DefFormRQ.
    ''' </summary>
    Friend ReadOnly Property RQ() As String
        Get
            If Len(LCLFormRQ) > 0 Then
                Return LCLFormRQ
            ElseIf Len(FormRQ) > 0 Then
                Return FormRQ
            Else
                Return PL_DefFormRQ
            End If
        End Get
    End Property

    ''' <summary>
    ''' The three collection getters follow the same three-step order, each with its own default
    ''' letter file.
    ''' </summary>
    Friend ReadOnly Property Collection1() As String
        Get
            If Len(LCLFormCol1) > 0 Then
                Return LCLFormCol1
            ElseIf Len(FormCol1) > 0 Then
                Return FormCol1
            Else
                Return PL_DefFormCol1
            End If
        End Get
    End Property

    Friend ReadOnly Property Collection2() As String
        Get
            If Len(LCLFormCol2) > 0 Then
                Return LCLFormCol2
            ElseIf Len(FormCol2) > 0 Then
                Return FormCol2
            Else
                Return PL_DefFormCol2
            End If
        End Get
    End Property

    Friend ReadOnly Property Collection3() As String
        Get
            If Len(LCLFormCol3) > 0 Then
                Return LCLFormCol3
            ElseIf Len(FormCol3) > 0 Then
                Return FormCol3
            Else
                Return PL_DefFormCol3
            End If
        End Get
    End Property

    ''' <summary>
    ''' Marked Default, so obj(FormsSet.LocalSet) = "x.rpt" is shorthand for
    ''' obj.UpdatePO(FormsSet.LocalSet) = "x.rpt". Any value other than GlobalSet writes the machine
    ''' field. Changes stay in memory until SaveSet is called for that scope.
    ''' </summary>
    Default Friend WriteOnly Property UpdatePO(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal Value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormPO = Value
            Else
                LCLFormPO = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writing "" to the machine scope makes PI resolve to the global value again, or to the
    ''' default if that is also empty.
    ''' </summary>
    Friend WriteOnly Property UpdatePI(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal Value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormPI = Value
            Else
                LCLFormPI = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writes exactly one scope's field; the other scope's field is left untouched.
    ''' </summary>
    Friend WriteOnly Property UpdateQU(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal Value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormQU = Value
            Else
                LCLFormQU = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writes exactly one scope's field; the other scope's field is left untouched.
    ''' </summary>
    Friend WriteOnly Property UpdateSO(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal Value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormSO = Value
            Else
                LCLFormSO = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writes FormIN or LCLFormIN, the fields that INV resolves and that ReadINV returns.
    ''' </summary>
    Friend WriteOnly Property UpdateINV(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal Value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormIN = Value
            Else
                LCLFormIN = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writes exactly one scope's field; the other scope's field is left untouched.
    ''' </summary>
    Friend WriteOnly Property UpdateDN(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal Value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormDN = Value
            Else
                LCLFormDN = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writes exactly one scope's field; the other scope's field is left untouched.
    ''' </summary>
    Friend WriteOnly Property UpdateST(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal Value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormST = Value
            Else
                LCLFormST = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writes exactly one scope's field; the other scope's field is left untouched.
    ''' </summary>
    Friend WriteOnly Property UpdateSTBBF(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal Value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormSTBBF = Value
            Else
                LCLFormSTBBF = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writes exactly one scope's field; the other scope's field is left untouched.
    ''' </summary>
    Friend WriteOnly Property UpdateRC(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal Value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormRC = Value
            Else
                LCLFormRC = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writes exactly one scope's field; the other scope's field is left untouched.
    ''' </summary>
    Friend WriteOnly Property UpdateRM(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal Value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormRM = Value
            Else
                LCLFormRM = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stores the text as given, with no check of its format.
    ''' </summary>
    Friend WriteOnly Property UpdateReceivablesEmail(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal Value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                RecEmail = Value
            Else
                LCLRecEmail = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stores the text as given, with no check of its format.
    ''' </summary>
    Friend WriteOnly Property UpdatePayablesEmail(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal Value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                PayEmail = Value
            Else
                LCLPayEmail = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writes exactly one scope's field; the other scope's field is left untouched.
    ''' </summary>
    Friend WriteOnly Property UpdateINVCOPY(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal Value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormCopy = Value
            Else
                LCLFormCopy = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writes exactly one scope's field; the other scope's field is left untouched.
    ''' </summary>
    Friend WriteOnly Property UpdateINVDUPLICATE(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal Value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormDup = Value
            Else
                LCLFormDup = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writes exactly one scope's field; the other scope's field is left untouched.
    ''' </summary>
    Friend WriteOnly Property UpdateINVCARBON(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal Value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormCarbon = Value
            Else
                LCLFormCarbon = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writes exactly one scope's field; the other scope's field is left untouched.
    ''' </summary>
    Friend WriteOnly Property UpdateINVOTHER(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal Value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormOtherInv = Value
            Else
                LCLFormOtherInv = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writes exactly one scope's field; the other scope's field is left untouched.
    ''' </summary>
    Friend WriteOnly Property UpdateRQ(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal Value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormRQ = Value
            Else
                LCLFormRQ = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writes exactly one scope's field; the other scope's field is left untouched.
    ''' </summary>
    Friend WriteOnly Property UpdateCollection1(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal Value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormCol1 = Value
            Else
                LCLFormCol1 = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writes exactly one scope's field; the other scope's field is left untouched.
    ''' </summary>
    Friend WriteOnly Property UpdateCollection2(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal Value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormCol2 = Value
            Else
                LCLFormCol2 = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writes exactly one scope's field; the other scope's field is left untouched.
    ''' </summary>
    Friend WriteOnly Property UpdateCollection3(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal Value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormCol3 = Value
            Else
                LCLFormCol3 = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the raw stored value of one scope with no fallback, so it can be "" where PO would
    ''' give a path. SaveSet reads through these, so default paths are never written to the
    ''' database.
    ''' </summary>
    Friend ReadOnly Property ReadPO(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormPO
            Else
                Return LCLFormPO
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the raw value of one scope; any value other than GlobalSet reads the machine field.
    ''' </summary>
    Friend ReadOnly Property ReadPI(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormPI
            Else
                Return LCLFormPI
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the raw value of one scope, with no fallback.
    ''' </summary>
    Friend ReadOnly Property ReadQU(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormQU
            Else
                Return LCLFormQU
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the raw value of one scope, with no fallback.
    ''' </summary>
    Friend ReadOnly Property ReadSO(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormSO
            Else
                Return LCLFormSO
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the raw value of one scope, with no fallback.
    ''' </summary>
    Friend ReadOnly Property ReadINV(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormIN
            Else
                Return LCLFormIN
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the raw value of one scope, with no fallback.
    ''' </summary>
    Friend ReadOnly Property ReadDN(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormDN
            Else
                Return LCLFormDN
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the raw value of one scope, with no fallback.
    ''' </summary>
    Friend ReadOnly Property ReadST(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormST
            Else
                Return LCLFormST
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the raw value of one scope, with no fallback.
    ''' </summary>
    Friend ReadOnly Property ReadSTBBF(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormSTBBF
            Else
                Return LCLFormSTBBF
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the raw value of one scope, with no fallback.
    ''' </summary>
    Friend ReadOnly Property ReadRC(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormRC
            Else
                Return LCLFormRC
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the raw value of one scope, with no fallback.
    ''' </summary>
    Friend ReadOnly Property ReadRM(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormRM
            Else
                Return LCLFormRM
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the raw value of one scope, with no fallback.
    ''' </summary>
    Friend ReadOnly Property ReadReceivablesEmail(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return RecEmail
            Else
                Return LCLRecEmail
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the raw value of one scope, with no fallback.
    ''' </summary>
    Friend ReadOnly Property ReadPayablesEmail(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return PayEmail
            Else
                Return LCLPayEmail
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the raw value of one scope, with no fallback.
    ''' </summary>
    Friend ReadOnly Property ReadINVCOPY(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormCopy
            Else
                Return LCLFormCopy
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the raw value of one scope, with no fallback.
    ''' </summary>
    Friend ReadOnly Property ReadINVDUPLICATE(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormDup
            Else
                Return LCLFormDup
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the raw value of one scope, with no fallback.
    ''' </summary>
    Friend ReadOnly Property ReadINVCARBON(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormCarbon
            Else
                Return LCLFormCarbon
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the raw value of one scope, with no fallback.
    ''' </summary>
    Friend ReadOnly Property ReadINVOTHER(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormOtherInv
            Else
                Return LCLFormOtherInv
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the raw value of one scope, with no fallback.
    ''' </summary>
    Friend ReadOnly Property ReadRQ(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormRQ
            Else
                Return LCLFormRQ
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the raw value of one scope, with no fallback.
    ''' </summary>
    Friend ReadOnly Property ReadCollection1(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormCol1
            Else
                Return LCLFormCol1
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the raw value of one scope, with no fallback.
    ''' </summary>
    Friend ReadOnly Property ReadCollection2(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormCol2
            Else
                Return LCLFormCol2
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the raw value of one scope, with no fallback.
    ''' </summary>
    Friend ReadOnly Property ReadCollection3(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormCol3
            Else
                Return LCLFormCol3
            End If
        End Get
    End Property

    ''' <summary>
    ''' Reads and writes the machine printer field directly, with no fallback. A new value is
    ''' persisted only by SaveSet(FormsSet.LocalSet), which also rewrites the rest of the printer
    ''' row.
    ''' </summary>
    Friend Property PrinterIN() As String
        Get
            Return LCLPrinterIN
        End Get
        Set(ByVal value As String)
            LCLPrinterIN = value
        End Set
    End Property

    ''' <summary>
    ''' Direct access to the machine printer field, with no fallback.
    ''' </summary>
    Friend Property PrinterCopy() As String
        Get
            Return LCLPrinterCopy
        End Get
        Set(ByVal value As String)
            LCLPrinterCopy = value
        End Set
    End Property

    ''' <summary>
    ''' Direct access to the machine printer field, with no fallback.
    ''' </summary>
    Friend Property PrinterDup() As String
        Get
            Return LCLPrinterDup
        End Get
        Set(ByVal value As String)
            LCLPrinterDup = value
        End Set
    End Property

    ''' <summary>
    ''' Direct access to the machine printer field, with no fallback.
    ''' </summary>
    Friend Property PrinterCarbon() As String
        Get
            Return LCLPrinterCarbon
        End Get
        Set(ByVal value As String)
            LCLPrinterCarbon = value
        End Set
    End Property

    ''' <summary>
    ''' Direct access to the machine printer field, with no fallback.
    ''' </summary>
    Friend Property PrinterOtherInv() As String
        Get
            Return LCLPrinterOtherInv
        End Get
        Set(ByVal value As String)
            LCLPrinterOtherInv = value
        End Set
    End Property

    ''' <summary>
    ''' Direct access to the machine printer field, with no fallback.
    ''' </summary>
    Friend Property PrinterPO() As String
        Get
            Return LCLPrinterPO
        End Get
        Set(ByVal value As String)
            LCLPrinterPO = value
        End Set
    End Property

    ''' <summary>
    ''' Direct access to the machine printer field, with no fallback.
    ''' </summary>
    Friend Property PrinterPI() As String
        Get
            Return LCLPrinterPI
        End Get
        Set(ByVal value As String)
            LCLPrinterPI = value
        End Set
    End Property

    ''' <summary>
    ''' Direct access to the machine printer field, with no fallback.
    ''' </summary>
    Friend Property PrinterRQ() As String
        Get
            Return LCLPrinterRQ
        End Get
        Set(ByVal value As String)
            LCLPrinterRQ = value
        End Set
    End Property

    ''' <summary>
    ''' Direct access to the machine printer field, with no fallback.
    ''' </summary>
    Friend Property PrinterQU() As String
        Get
            Return LCLPrinterQU
        End Get
        Set(ByVal value As String)
            LCLPrinterQU = value
        End Set
    End Property

    ''' <summary>
    ''' Direct access to the machine printer field, with no fallback.
    ''' </summary>
    Friend Property PrinterSO() As String
        Get
            Return LCLPrinterSO
        End Get
        Set(ByVal value As String)
            LCLPrinterSO = value
        End Set
    End Property

    ''' <summary>
    ''' Direct access to the machine printer field, with no fallback.
    ''' </summary>
    Friend Property PrinterDN() As String
        Get
            Return LCLPrinterDN
        End Get
        Set(ByVal value As String)
            LCLPrinterDN = value
        End Set
    End Property

    ''' <summary>
    ''' Direct access to the machine printer field, with no fallback.
    ''' </summary>
    Friend Property PrinterST() As String
        Get
            Return LCLPrinterST
        End Get
        Set(ByVal value As String)
            LCLPrinterST = value
        End Set
    End Property

    ''' <summary>
    ''' Direct access to the machine printer field, with no fallback.
    ''' </summary>
    Friend Property PrinterSTBBF() As String
        Get
            Return LCLPrinterSTBBF
        End Get
        Set(ByVal value As String)
            LCLPrinterSTBBF = value
        End Set
    End Property

    ''' <summary>
    ''' Direct access to the machine printer field, with no fallback.
    ''' </summary>
    Friend Property PrinterRC() As String
        Get
            Return LCLPrinterRC
        End Get
        Set(ByVal value As String)
            LCLPrinterRC = value
        End Set
    End Property

    ''' <summary>
    ''' Direct access to the machine printer field, with no fallback.
    ''' </summary>
    Friend Property PrinterRM() As String
        Get
            Return LCLPrinterRM
        End Get
        Set(ByVal value As String)
            LCLPrinterRM = value
        End Set
    End Property

    ''' <summary>
    ''' Maps to LCLPrinterFormCol1, which is stored in tblFormsP column 16.
    ''' </summary>
    Friend Property PrinterCollection1() As String
        Get
            Return LCLPrinterFormCol1
        End Get
        Set(ByVal value As String)
            LCLPrinterFormCol1 = value
        End Set
    End Property

    ''' <summary>
    ''' Maps to LCLPrinterFormCol2, stored in column 17.
    ''' </summary>
    Friend Property PrinterCollection2() As String
        Get
            Return LCLPrinterFormCol2
        End Get
        Set(ByVal value As String)
            LCLPrinterFormCol2 = value
        End Set
    End Property

    ''' <summary>
    ''' Maps to LCLPrinterFormCol3, stored in column 18.
    ''' </summary>
    Friend Property PrinterCollection3() As String
        Get
            Return LCLPrinterFormCol3
        End Get
        Set(ByVal value As String)
            LCLPrinterFormCol3 = value
        End Set
    End Property

    ''' <summary>
    ''' Selects the scope for Update*, Read* and SaveSet. Every check compares only against
    ''' GlobalSet, so any other value is treated as the machine scope.
    ''' </summary>
    Friend Enum FormsSet
        GlobalSet
        LocalSet
    End Enum

    ''' <summary>
    ''' Replaces the stored row for one scope with the in-memory values, deleting and then inserting
    ''' inside a single transaction. If any step fails, the rollback restores the previous rows.
    ''' Saving the machine scope also replaces this machine's printer row.
    ''' </summary>
    Friend Sub SaveSet(ByVal SetToSave As FormsSet)
        'Deletes Global Set (Or Current Local Sets And Adds New Ones)
        Dim sqTran As SqlClient.SqlTransaction = Nothing
        ' Set only when this method opened cn, so Finally leaves an already-open connection as it
        ' found it.
        Dim ifNeedDisconnect As Boolean = False
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                ifNeedDisconnect = True
            End If
            ' Every command below is built with sqTran; running one without it on the same
            ' connection while the transaction is open would be rejected by SqlClient.
            sqTran = cn.BeginTransaction
            If SetToSave = FormsSet.GlobalSet Then
                ' Removes every global row, not just the first, so after the insert exactly one
                ' global row exists.
                Dim cmd1 As New SqlClient.SqlCommand("DELETE FROM tblForms WHERE bitGlobal = 1", cn, sqTran)
                ' A positional INSERT with no column list. The values must follow the table's
                ' column order, which is also the index order read by the constructor. Position 16
                ' is the literal 1 (global) and position 17 is NULL (no machine).
                Dim cmd2 As New SqlClient.SqlCommand("INSERT INTO tblForms VALUES " & _
                                                     "(@SQstrPO,@SQstrPI,@SQstrQu,@SQstrSO,@SQstrIN,@SQstrDN,@SQstrST,@SQstrRC,@SQstrRM,@SQRMsg,@SQPMsg,@SQCopy,@SQDup,@SQCarbon,@SQOther,@SQRQ,1,NULL,@SQSTBBF,@SQstrColFrm1,@SQstrColFrm2,@SQstrColFrm3)", cn, sqTran)
                ' The delete runs before the parameters are added; both statements belong to
                ' sqTran, so the old row stays in place until the commit.
                cmd1.ExecuteNonQuery()
                ' Values come from the raw Read* properties, so an empty scope value is saved as
                ' "", not as its default path.
                cmd2.Parameters.AddWithValue("@SQstrPO", ReadPO(FormsSet.GlobalSet))
                cmd2.Parameters.AddWithValue("@SQstrPI", ReadPI(FormsSet.GlobalSet))
                cmd2.Parameters.AddWithValue("@SQstrQu", ReadQU(FormsSet.GlobalSet))
                cmd2.Parameters.AddWithValue("@SQstrSO", ReadSO(FormsSet.GlobalSet))
                cmd2.Parameters.AddWithValue("@SQstrIN", ReadINV(FormsSet.GlobalSet))
                cmd2.Parameters.AddWithValue("@SQstrDN", ReadDN(FormsSet.GlobalSet))
                cmd2.Parameters.AddWithValue("@SQstrST", ReadST(FormsSet.GlobalSet))
                cmd2.Parameters.AddWithValue("@SQstrRC", ReadRC(FormsSet.GlobalSet))
                cmd2.Parameters.AddWithValue("@SQstrRM", ReadRM(FormsSet.GlobalSet))
                cmd2.Parameters.AddWithValue("@SQRMsg", ReadReceivablesEmail(FormsSet.GlobalSet))
                cmd2.Parameters.AddWithValue("@SQPMsg", ReadPayablesEmail(FormsSet.GlobalSet))
                cmd2.Parameters.AddWithValue("@SQCopy", ReadINVCOPY(FormsSet.GlobalSet))
                cmd2.Parameters.AddWithValue("@SQDup", ReadINVDUPLICATE(FormsSet.GlobalSet))
                cmd2.Parameters.AddWithValue("@SQCarbon", ReadINVCARBON(FormsSet.GlobalSet))
                cmd2.Parameters.AddWithValue("@SQOther", ReadINVOTHER(FormsSet.GlobalSet))
                cmd2.Parameters.AddWithValue("@SQRQ", ReadRQ(FormsSet.GlobalSet))
                cmd2.Parameters.AddWithValue("@SQSTBBF", ReadSTBBF(FormsSet.GlobalSet))
                cmd2.Parameters.AddWithValue("@SQstrColFrm1", ReadCollection1(FormsSet.GlobalSet))
                cmd2.Parameters.AddWithValue("@SQstrColFrm2", ReadCollection2(FormsSet.GlobalSet))
                cmd2.Parameters.AddWithValue("@SQstrColFrm3", ReadCollection3(FormsSet.GlobalSet))
                ' If the insert fails, the delete above is undone by the rollback in Catch.
                cmd2.ExecuteNonQuery()
            Else
                'Save Current Local Set -------------------
                Dim cmd1 As New SqlClient.SqlCommand("DELETE FROM tblForms WHERE bitGlobal = 0 AND strMachine = @SQMachine", cn, sqTran)
                ' Matches only this computer's name, so other machines' rows are untouched.
                cmd1.Parameters.AddWithValue("@SQMachine", System.Environment.MachineName)
                cmd1.ExecuteNonQuery()
                ' Same column order as the global insert, but position 16 is 0 and position 17 is
                ' the machine name, which the constructor's WHERE clause matches on.
                Dim cmd2 As New SqlClient.SqlCommand("INSERT INTO tblForms VALUES " & _
                                                     "(@SQstrPO,@SQstrPI,@SQstrQu,@SQstrSO,@SQstrIN,@SQstrDN,@SQstrST,@SQstrRC,@SQstrRM,@SQRMsg,@SQPMsg,@SQCopy,@SQDup,@SQCarbon,@SQOther,@SQRQ,0,@SQMachine,@SQSTBBF,@SQstrColFrm1,@SQstrColFrm2,@SQstrColFrm3)", cn, sqTran)
                cmd2.Parameters.AddWithValue("@SQstrPO", ReadPO(FormsSet.LocalSet))
                cmd2.Parameters.AddWithValue("@SQstrPI", ReadPI(FormsSet.LocalSet))
                cmd2.Parameters.AddWithValue("@SQstrQu", ReadQU(FormsSet.LocalSet))
                cmd2.Parameters.AddWithValue("@SQstrSO", ReadSO(FormsSet.LocalSet))
                cmd2.Parameters.AddWithValue("@SQstrIN", ReadINV(FormsSet.LocalSet))
                cmd2.Parameters.AddWithValue("@SQstrDN", ReadDN(FormsSet.LocalSet))
                cmd2.Parameters.AddWithValue("@SQstrST", ReadST(FormsSet.LocalSet))
                cmd2.Parameters.AddWithValue("@SQstrRC", ReadRC(FormsSet.LocalSet))
                cmd2.Parameters.AddWithValue("@SQstrRM", ReadRM(FormsSet.LocalSet))
                cmd2.Parameters.AddWithValue("@SQRMsg", ReadReceivablesEmail(FormsSet.LocalSet))
                cmd2.Parameters.AddWithValue("@SQPMsg", ReadPayablesEmail(FormsSet.LocalSet))
                cmd2.Parameters.AddWithValue("@SQCopy", ReadINVCOPY(FormsSet.LocalSet))
                cmd2.Parameters.AddWithValue("@SQDup", ReadINVDUPLICATE(FormsSet.LocalSet))
                cmd2.Parameters.AddWithValue("@SQCarbon", ReadINVCARBON(FormsSet.LocalSet))
                cmd2.Parameters.AddWithValue("@SQOther", ReadINVOTHER(FormsSet.LocalSet))
                cmd2.Parameters.AddWithValue("@SQRQ", ReadRQ(FormsSet.LocalSet))
                ' SqlClient binds parameters by name, so adding @SQMachine out of positional order
                ' does not matter.
                cmd2.Parameters.AddWithValue("@SQMachine", System.Environment.MachineName)
                cmd2.Parameters.AddWithValue("@SQSTBBF", ReadSTBBF(FormsSet.LocalSet))
                cmd2.Parameters.AddWithValue("@SQstrColFrm1", ReadCollection1(FormsSet.LocalSet))
                cmd2.Parameters.AddWithValue("@SQstrColFrm2", ReadCollection2(FormsSet.LocalSet))
                cmd2.Parameters.AddWithValue("@SQstrColFrm3", ReadCollection3(FormsSet.LocalSet))
                cmd2.ExecuteNonQuery()
                'Save Current Local Printers -------------------
                Dim cmd3 As New SqlClient.SqlCommand("DELETE FROM tblFormsP WHERE strMachine = @SQMachine", cn, sqTran)
                ' Clears this machine's printer row so the insert below leaves one row, the one
                ' the constructor reads.
                cmd3.Parameters.AddWithValue("@SQMachine", System.Environment.MachineName)
                cmd3.ExecuteNonQuery()
                ' Position 14 holds the machine name, which is why the constructor skips index 14
                ' when reading this table.
                Dim cmd4 As New SqlClient.SqlCommand("INSERT INTO tblFormsP VALUES " & _
                                                     "(@SQstrPO,@SQstrPI,@SQstrQu,@SQstrSO,@SQstrIN,@SQstrDN,@SQstrST,@SQstrRC,@SQstrRM,@SQCopy,@SQDup,@SQCarbon,@SQOther,@SQRQ,@SQMachine,@SQSTBBF,@SQstrColFrm1,@SQstrColFrm2,@SQstrColFrm3)", cn, sqTran)
                ' Printer fields are saved as they stand, including "" for any that were never
                ' set.
                cmd4.Parameters.AddWithValue("@SQstrPO", LCLPrinterPO)
                cmd4.Parameters.AddWithValue("@SQstrPI", LCLPrinterPI)
                cmd4.Parameters.AddWithValue("@SQstrQu", LCLPrinterQU)
                cmd4.Parameters.AddWithValue("@SQstrSO", LCLPrinterSO)
                cmd4.Parameters.AddWithValue("@SQstrIN", LCLPrinterIN)
                cmd4.Parameters.AddWithValue("@SQstrDN", LCLPrinterDN)
                cmd4.Parameters.AddWithValue("@SQstrST", LCLPrinterST)
                cmd4.Parameters.AddWithValue("@SQstrRC", LCLPrinterRC)
                cmd4.Parameters.AddWithValue("@SQstrRM", LCLPrinterRM)
                cmd4.Parameters.AddWithValue("@SQCopy", LCLPrinterCopy)
                cmd4.Parameters.AddWithValue("@SQDup", LCLPrinterDup)
                cmd4.Parameters.AddWithValue("@SQCarbon", LCLPrinterCarbon)
                cmd4.Parameters.AddWithValue("@SQOther", LCLPrinterOtherInv)
                cmd4.Parameters.AddWithValue("@SQRQ", LCLPrinterRQ)
                cmd4.Parameters.AddWithValue("@SQMachine", System.Environment.MachineName)
                cmd4.Parameters.AddWithValue("@SQSTBBF", LCLPrinterSTBBF)
                cmd4.Parameters.AddWithValue("@SQstrColFrm1", LCLPrinterFormCol1)
                cmd4.Parameters.AddWithValue("@SQstrColFrm2", LCLPrinterFormCol2)
                cmd4.Parameters.AddWithValue("@SQstrColFrm3", LCLPrinterFormCol3)
                cmd4.ExecuteNonQuery()
            End If
            ' Commits only after every statement for the chosen scope has succeeded.
            sqTran.Commit()
        Catch ex As Exception
            Try
                ' sqTran is Nothing when cn.Open or BeginTransaction failed, and then there is
                ' nothing to roll back. A failing rollback is swallowed so the original exception
                ' is the one rethrown.
                If sqTran IsNot Nothing Then
                    sqTran.Rollback()
                End If
            Catch
            End Try
            ' The caller receives the original exception after the rollback.
            Throw ex
        Finally
            ' Closes cn only if this method opened it; close errors are ignored so they cannot
            ' hide an exception.
            If ifNeedDisconnect Then
                Try
                    If cn.State Then cn.Close()
                Catch
                End Try
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Removes this machine's forms row and printer row together in one transaction. The in-memory
    ''' LCL fields are not cleared, so this instance keeps resolving to them until a new instance is
    ''' constructed.
    ''' </summary>
    Friend Sub DeleteCurrentLocalSet()
        Dim sqTran As SqlClient.SqlTransaction = Nothing
        Try
            ' Opens cn if needed but, unlike SaveSet, does not record whether it did so.
            If cn.State <> ConnectionState.Open Then cn.Open()
            sqTran = cn.BeginTransaction()
            Dim cmd1 As New SqlClient.SqlCommand("DELETE FROM tblForms WHERE bitGlobal = 0 AND strMachine = @SQMachine", cn, sqTran)
            cmd1.Parameters.AddWithValue("@SQMachine", System.Environment.MachineName)
            cmd1.ExecuteNonQuery()
            Dim cmd2 As New SqlClient.SqlCommand("DELETE FROM tblFormsP WHERE strMachine = @SQMachine", cn, sqTran)
            cmd2.Parameters.AddWithValue("@SQMachine", System.Environment.MachineName)
            cmd2.ExecuteNonQuery()
            ' Commits only after both deletes succeed; otherwise both are rolled back.
            sqTran.Commit()
        Catch ex As Exception
            Try
                If sqTran IsNot Nothing Then
                    sqTran.Rollback()
                End If
            Catch
            End Try
            Throw ex
        Finally
            ' Closes cn whatever its state on entry, so a caller that relied on cn staying open
            ' will find it closed.
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the machine rows of every computer, plus the whole of tblFormsP, since that table
    ''' holds only machine rows. The global row survives.
    ''' </summary>
    Friend Sub DeleteAllLocalSets()
        Dim sqTran As SqlClient.SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            sqTran = cn.BeginTransaction()
            Dim cmd1 As New SqlClient.SqlCommand("DELETE FROM tblForms WHERE bitGlobal = 0", cn, sqTran)
            cmd1.ExecuteNonQuery()
            ' No WHERE clause is needed, because tblFormsP rows are always machine-scoped.
            Dim cmd2 As New SqlClient.SqlCommand("DELETE FROM tblFormsP", cn, sqTran)
            cmd2.ExecuteNonQuery()
            sqTran.Commit()
        Catch ex As Exception
            Try
                If sqTran IsNot Nothing Then
                    sqTran.Rollback()
                End If
            Catch
            End Try
            Throw ex
        Finally
            Try
                ' Closes cn unconditionally, as DeleteCurrentLocalSet does.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Empties both tables in one transaction. After a commit, a newly constructed instance finds
    ''' no rows: the form getters then return their default paths and the e-mail and extra-invoice
    ''' getters return "".
    ''' </summary>
    Friend Sub DeleteAllSets()
        Dim sqTran As SqlClient.SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            sqTran = cn.BeginTransaction()
            Dim cmd2 As New SqlClient.SqlCommand("DELETE FROM tblForms", cn, sqTran)
            cmd2.ExecuteNonQuery()
            Dim cmd3 As New SqlClient.SqlCommand("DELETE FROM tblFormsP", cn, sqTran)
            cmd3.ExecuteNonQuery()
            ' Commits only after both tables have been emptied; a failure rolls back both.
            sqTran.Commit()
        Catch ex As Exception
            Try
                If sqTran IsNot Nothing Then
                    sqTran.Rollback()
                End If
            Catch
            End Try
            Throw ex
        Finally
            Try
                ' Closes cn unconditionally and ignores close errors.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
End Class
