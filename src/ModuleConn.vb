' Holds the program's shared global state and its startup path. main loads the time-cost table,
' then compares the stored licence pin with one derived from the machine serial. It calls
' startPrinters before any form runs, so the printer globals are filled, and then runs the login
' or licence form. startPrinters reads a six-element settings array and pauses or resumes both
' printers depending on the licence flag and the printer count.
Imports System
Imports System.Data.OleDb
Imports System.Net.Sockets
Imports System.Data.DataSet

Module ModuleConn
    Public frmLogin As New frmLogin
    Public int_portno As Integer : Public g_strtempPaswd As String : Public int_ShiftID As String : Public g_str_employee As String
    Public str_ComputerName As String = System.Windows.Forms.SystemInformation.ComputerName
    Public btn As Button : Public intShiftStatus As Integer : Public intPswd As Integer : Public int_LatestPasswd As Integer : Public str_Pricestructuretype As String : Public g_strProductname As String = "EvdaRex Prepaid 2020" : Public g_strClientOverridePSWD As String
    Public g_intRowcount As Integer : Public g_strPrinter1 As String : Public g_strPrinter2 As String : Public g_dblPrinter1Cost As Double : Public g_dblPrinter2Cost As Double
    Public g_strparameterTHREAD As String : Public g_strIpNumberTHREAD As String
    Public bl_printcontrolvisible As Boolean = False : Public g_intPrintingShowPopup As Integer = 0
    Public bl_licenced As Boolean = False : Public bl_Showhelp As Boolean = False
    ''' <summary>
    ''' g_intNoOfPrinters keeps its default of 2 only until startPrinters overwrites it from the
    ''' stored settings.
    ''' </summary>
    Public g_bl_ShutDownPCs As Boolean = False : Public g_str_currency As String = "$" : Public g_blCompleteTransaction As Boolean = False : Public g_mytbl As New DataTable : Public gg_mytbl As New DataTable : Public g_bl_shutdownJS As Boolean = False : Public g_bl_resetClientOverridePSWD As Boolean = False : Public g_intNoOfPrinters As Integer = 2
    Public Sub getPortNo()
        ' int_portno stays 0 until this sub is called.
        int_portno = 27924
    End Sub
    <STAThread>
    Public Sub main()
        Dim cls As New clsMDBConn, clsg As New ClsGeneral
        gg_mytbl = cls.getTbltimeCost()
        ' bl_licenced is set before startPrinters runs because startPrinters reads it to choose
        ' which printers to pause.
        If cls.getLicencepinFromdatabase = clsg.ConvertSerialtoPin(clsg.getSerialNo) Then
            bl_licenced = True
            Call startPrinters()
            Application.Run(frmLogin)
        ElseIf clsg.getSerialNo = UCase("Simba") Then
            bl_licenced = True
            Call startPrinters()
            Application.Run(frmLogin)
        Else
            ' bl_licenced is still False here, so startPrinters resumes both printers.
            Call startPrinters()
            Dim frmlic As New frmLicence
            Application.Run(frmlic)
            If bl_licenced Then
            Else
                Application.Run(frmLogin)
            End If
        End If

    End Sub
    Public Sub startPrinters()
        ' The array needs at least six entries: 0 and 2 are the printer names, 1 and 3 their
        ' costs, 4 the printer count and 5 the popup setting.
        Dim clsg As New ClsGeneral, cls As New clsMDBConn, strarr() As String = cls.getPrintControlSettings
        g_intNoOfPrinters = Convert.ToInt32(strarr(4))
        g_strPrinter1 = strarr(0)
        g_strPrinter2 = strarr(2)
        g_dblPrinter1Cost = CDbl(strarr(1))
        g_dblPrinter2Cost = CDbl(strarr(3))
        g_intPrintingShowPopup = CInt(strarr(5))
        If bl_licenced Then
            If g_intNoOfPrinters = 1 Then
                clsg.pauseprinter1()
                clsg.UNpauseprinter2()
                ' In single-printer mode the second printer name read from settings is replaced
                ' with "-1".
                g_strPrinter2 = "-1"
            ElseIf g_intNoOfPrinters = 2 Then
                clsg.pauseprinter1()
                clsg.pauseprinter2()
            Else
                clsg.UNpauseprinter1()
                clsg.UNpauseprinter2()
            End If
        Else
            clsg.UNpauseprinter1()
            clsg.UNpauseprinter2()
        End If

    End Sub
End Module
