Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The images of Resources.resx as typed properties, as the resource designer writes them.
    ''' Each entry is stored as PNG bytes (not as a Bitmap), so the SDK on Linux builds the .resx
    ''' without a serializer and Mono reads it with its own ResourceReader.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("NorreLio.MelroNor.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        ''' <summary>
        ''' A new Bitmap on each call, as the designer's properties give; it is copied out of the
        ''' stream because GDI+ needs a stream kept open for the life of an image read from it.
        ''' </summary>
        Private Function GetImage(ByVal strName As String) As Global.System.Drawing.Bitmap
            Dim bytPng As Byte() = CType(ResourceManager.GetObject(strName, resourceCulture), Byte())
            Using msPng As New Global.System.IO.MemoryStream(bytPng), imgPng As Global.System.Drawing.Image = Global.System.Drawing.Image.FromStream(msPng)
                Return New Global.System.Drawing.Bitmap(imgPng)
            End Using
        End Function

        Friend ReadOnly Property Accounts() As Bitmap
            Get
                Return GetImage("Accounts")
            End Get
        End Property

        Friend ReadOnly Property Add() As Bitmap
            Get
                Return GetImage("Add")
            End Get
        End Property

        Friend ReadOnly Property Adobe_Reader_8_icon() As Bitmap
            Get
                Return GetImage("Adobe_Reader_8_icon")
            End Get
        End Property

        Friend ReadOnly Property Analyze() As Bitmap
            Get
                Return GetImage("Analyze")
            End Get
        End Property

        Friend ReadOnly Property Analyze_Information() As Bitmap
            Get
                Return GetImage("Analyze_Information")
            End Get
        End Property

        Friend ReadOnly Property Arrow_Up() As Bitmap
            Get
                Return GetImage("Arrow_Up")
            End Get
        End Property

        Friend ReadOnly Property Bank_Branch() As Bitmap
            Get
                Return GetImage("Bank_Branch")
            End Get
        End Property

        Friend ReadOnly Property Bank_Head_Office__2_() As Bitmap
            Get
                Return GetImage("Bank_Head_Office__2_")
            End Get
        End Property

        Friend ReadOnly Property Calendar_2_Events() As Bitmap
            Get
                Return GetImage("Calendar_2_Events")
            End Get
        End Property

        Friend ReadOnly Property Chart_Bar_Accounting() As Bitmap
            Get
                Return GetImage("Chart_Bar_Accounting")
            End Get
        End Property

        Friend ReadOnly Property Collapse_Left() As Bitmap
            Get
                Return GetImage("Collapse_Left")
            End Get
        End Property

        Friend ReadOnly Property Collapse_Right() As Bitmap
            Get
                Return GetImage("Collapse_Right")
            End Get
        End Property

        Friend ReadOnly Property Delete() As Bitmap
            Get
                Return GetImage("Delete")
            End Get
        End Property

        Friend ReadOnly Property Edit_Pen() As Bitmap
            Get
                Return GetImage("Edit_Pen")
            End Get
        End Property

        Friend ReadOnly Property Email() As Bitmap
            Get
                Return GetImage("Email")
            End Get
        End Property

        Friend ReadOnly Property Email1() As Bitmap
            Get
                Return GetImage("Email1")
            End Get
        End Property

        Friend ReadOnly Property Excel_icon() As Bitmap
            Get
                Return GetImage("Excel_icon")
            End Get
        End Property

        Friend ReadOnly Property Export() As Bitmap
            Get
                Return GetImage("Export")
            End Get
        End Property

        Friend ReadOnly Property Export1() As Bitmap
            Get
                Return GetImage("Export1")
            End Get
        End Property

        Friend ReadOnly Property Financial_Forecast() As Bitmap
            Get
                Return GetImage("Financial_Forecast")
            End Get
        End Property

        Friend ReadOnly Property Find() As Bitmap
            Get
                Return GetImage("Find")
            End Get
        End Property

        Friend ReadOnly Property Freight_Car() As Bitmap
            Get
                Return GetImage("Freight_Car")
            End Get
        End Property

        Friend ReadOnly Property General_Ledger() As Bitmap
            Get
                Return GetImage("General_Ledger")
            End Get
        End Property

        Friend ReadOnly Property Help__2_() As Bitmap
            Get
                Return GetImage("Help__2_")
            End Get
        End Property

        Friend ReadOnly Property Home() As Bitmap
            Get
                Return GetImage("Home")
            End Get
        End Property

        Friend ReadOnly Property Import() As Bitmap
            Get
                Return GetImage("Import")
            End Get
        End Property

        Friend ReadOnly Property Internet() As Bitmap
            Get
                Return GetImage("Internet")
            End Get
        End Property

        Friend ReadOnly Property Invoice_Check() As Bitmap
            Get
                Return GetImage("Invoice_Check")
            End Get
        End Property

        Friend ReadOnly Property Invoice_Error() As Bitmap
            Get
                Return GetImage("Invoice_Error")
            End Get
        End Property

        Friend ReadOnly Property Invoice_Information() As Bitmap
            Get
                Return GetImage("Invoice_Information")
            End Get
        End Property

        Friend ReadOnly Property Loan() As Bitmap
            Get
                Return GetImage("Loan")
            End Get
        End Property

        Friend ReadOnly Property Location() As Bitmap
            Get
                Return GetImage("Location")
            End Get
        End Property

        Friend ReadOnly Property MelroNor_Header_Banner_535_x_64() As Bitmap
            Get
                Return GetImage("MelroNor_Header_Banner_535_x_64")
            End Get
        End Property

        Friend ReadOnly Property MelroNor_Left__2_() As Bitmap
            Get
                Return GetImage("MelroNor_Left__2_")
            End Get
        End Property

        Friend ReadOnly Property MelroNor_Right__2_() As Bitmap
            Get
                Return GetImage("MelroNor_Right__2_")
            End Get
        End Property

        Friend ReadOnly Property MelroNor_Splash_Banner_479_x_320() As Bitmap
            Get
                Return GetImage("MelroNor_Splash_Banner_479_x_320")
            End Get
        End Property

        Friend ReadOnly Property MelroNor_Tile_1595_x_65__2_() As Bitmap
            Get
                Return GetImage("MelroNor_Tile_1595_x_65__2_")
            End Get
        End Property

        Friend ReadOnly Property Menu() As Bitmap
            Get
                Return GetImage("Menu")
            End Get
        End Property

        Friend ReadOnly Property Money_USD_Singles() As Bitmap
            Get
                Return GetImage("Money_USD_Singles")
            End Get
        End Property

        Friend ReadOnly Property Navigation_1_Left_Black() As Bitmap
            Get
                Return GetImage("Navigation_1_Left_Black")
            End Get
        End Property

        Friend ReadOnly Property Navigation_1_Right_Black() As Bitmap
            Get
                Return GetImage("Navigation_1_Right_Black")
            End Get
        End Property

        Friend ReadOnly Property Navigation_2_Go() As Bitmap
            Get
                Return GetImage("Navigation_2_Go")
            End Get
        End Property

        Friend ReadOnly Property Navigation_Media_Play() As Bitmap
            Get
                Return GetImage("Navigation_Media_Play")
            End Get
        End Property

        Friend ReadOnly Property Paste() As Bitmap
            Get
                Return GetImage("Paste")
            End Get
        End Property

        Friend ReadOnly Property Presentation() As Bitmap
            Get
                Return GetImage("Presentation")
            End Get
        End Property

        Friend ReadOnly Property Printer_Laser() As Bitmap
            Get
                Return GetImage("Printer_Laser")
            End Get
        End Property

        Friend ReadOnly Property Printer_Laser1() As Bitmap
            Get
                Return GetImage("Printer_Laser1")
            End Get
        End Property

        Friend ReadOnly Property Printer_Laser_Search() As Bitmap
            Get
                Return GetImage("Printer_Laser_Search")
            End Get
        End Property

        Friend ReadOnly Property Printer_Laser_Search1() As Bitmap
            Get
                Return GetImage("Printer_Laser_Search1")
            End Get
        End Property

        Friend ReadOnly Property Purchase_Order_Add() As Bitmap
            Get
                Return GetImage("Purchase_Order_Add")
            End Get
        End Property

        Friend ReadOnly Property Recycle() As Bitmap
            Get
                Return GetImage("Recycle")
            End Get
        End Property

        Friend ReadOnly Property Refresh() As Bitmap
            Get
                Return GetImage("Refresh")
            End Get
        End Property

        Friend ReadOnly Property Rename() As Bitmap
            Get
                Return GetImage("Rename")
            End Get
        End Property

        Friend ReadOnly Property Repeat() As Bitmap
            Get
                Return GetImage("Repeat")
            End Get
        End Property

        Friend ReadOnly Property Restart() As Bitmap
            Get
                Return GetImage("Restart")
            End Get
        End Property

        Friend ReadOnly Property Save() As Bitmap
            Get
                Return GetImage("Save")
            End Get
        End Property

        Friend ReadOnly Property Sign_Percentage___Green() As Bitmap
            Get
                Return GetImage("Sign_Percentage___Green")
            End Get
        End Property

        Friend ReadOnly Property Sort_Descending() As Bitmap
            Get
                Return GetImage("Sort_Descending")
            End Get
        End Property

        Friend ReadOnly Property Symbol_Check() As Bitmap
            Get
                Return GetImage("Symbol_Check")
            End Get
        End Property

        Friend ReadOnly Property Symbol_Find() As Bitmap
            Get
                Return GetImage("Symbol_Find")
            End Get
        End Property

        Friend ReadOnly Property Symbol_Information1() As Bitmap
            Get
                Return GetImage("Symbol_Information1")
            End Get
        End Property

        Friend ReadOnly Property Symbol_Security() As Bitmap
            Get
                Return GetImage("Symbol_Security")
            End Get
        End Property

        Friend ReadOnly Property Symbol_Warning() As Bitmap
            Get
                Return GetImage("Symbol_Warning")
            End Get
        End Property

        Friend ReadOnly Property Task() As Bitmap
            Get
                Return GetImage("Task")
            End Get
        End Property

        Friend ReadOnly Property Transfer_In() As Bitmap
            Get
                Return GetImage("Transfer_In")
            End Get
        End Property

        Friend ReadOnly Property Transfer_Out() As Bitmap
            Get
                Return GetImage("Transfer_Out")
            End Get
        End Property

        Friend ReadOnly Property User_Business_Female_Find() As Bitmap
            Get
                Return GetImage("User_Business_Female_Find")
            End Get
        End Property

        Friend ReadOnly Property User_Group_Diverse() As Bitmap
            Get
                Return GetImage("User_Group_Diverse")
            End Get
        End Property

        Friend ReadOnly Property User_Home_Female_Find() As Bitmap
            Get
                Return GetImage("User_Home_Female_Find")
            End Get
        End Property

        Friend ReadOnly Property User_Tech_Support() As Bitmap
            Get
                Return GetImage("User_Tech_Support")
            End Get
        End Property

        Friend ReadOnly Property _Loop() As Bitmap
            Get
                Return GetImage("_Loop")
            End Get
        End Property

        Friend ReadOnly Property _New() As Bitmap
            Get
                Return GetImage("_New")
            End Get
        End Property

        Friend ReadOnly Property application_split() As Bitmap
            Get
                Return GetImage("application_split")
            End Get
        End Property

        Friend ReadOnly Property ms_word_2() As Bitmap
            Get
                Return GetImage("ms_word_2")
            End Get
        End Property

    End Module

End Namespace
