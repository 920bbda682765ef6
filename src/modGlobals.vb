''' <summary>
''' Values shared by the forms and clsEbookLogic.
''' </summary>
Module modGlobals
    ' The folder the program runs from; set at startup in MyApplication_Startup.
    Friend gPath As String = ""
    ' The help file's name, completed by frmMain_Load.
    Friend g_sHelpfile As String = ""
    ' Whether the open document may be copied; set by clsEbookLogic when a document opens.
    Friend g_boolCopyAllowed As Boolean
    ' The width of the bookmark pane, kept between runs by clsEbookLogic.
    Friend g_intTOCWidth As Integer = 200
End Module
