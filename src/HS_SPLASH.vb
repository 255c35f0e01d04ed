' The splash form lays itself out on load: it sizes itself to the main page if that is visible, or
' to the stored screen size if not, centres a logo loaded from disk, and stacks a version label
' and a status message below it. The companion module wraps Win32 calls for finding windows by
' caption and class, and showing, maximizing or minimizing them. It also matches processes by
' name, caching the first match's start time in the shared ProcessInfo string that the kill
' routine checks against. It reports screen metrics with a DPI that is read once and cached. A
' helper class shows message boxes owned by a tiny top-most form.
Partial Class HS_SPLASH

    Private Sub HS_SPLASH_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' MakeUpMyself does all the layout; Refresh then repaints at once so the finished splash
        ' shows without waiting for the message loop.
        MakeUpMyself()
        Me.Refresh()
    End Sub

    Public Sub MakeUpMyself()
        BackColor = System.Drawing.ColorTranslator.FromOle(RGB(15, 55, 85))
        ' When the main page is not yet visible, the splash covers the screen from the origin;
        ' otherwise it takes the main page's exact bounds and overlays it.
        Select Case My.Forms.MainPage.Visible
            Case False
                Me.Width = HS_PCDMIS.Screen_W
                Me.Height = HS_PCDMIS.Screen_H
                Me.Left = 0
                Me.Top = 0
            Case True
                Me.Width = My.Forms.MainPage.Width
                Me.Height = My.Forms.MainPage.Height
                Me.Left = My.Forms.MainPage.Left
                Me.Top = My.Forms.MainPage.Top
        End Select
        ' Normal state is needed so the explicit size and position set above take effect; a
        ' maximized or minimized state would override them.
        WindowState = System.Windows.Forms.FormWindowState.Normal
        ' The path is joined by plain concatenation, so ROOT_DIR must end with a separator; a
        ' missing file makes FromFile throw, and nothing here catches it.
        HEADER1.Image = System.Drawing.Image.FromFile(HS_PCDMIS.ROOT_DIR & "GRAPHICS\DORLALIN_LOGO.bmp")
        ' Centring example: a form width of 1024 and a logo width of 400 give Left = (1024 - 400)
        ' / 2 = 312.
        HEADER1.Left = (Me.Width - HEADER1.Width) / 2
        HEADER1.Top = (Me.Height - HEADER1.Height) / 2
        ' The version label is placed one of its own heights plus 10 pixels below the logo, which
        ' leaves a blank band between them.
        REV_NO.Top = HEADER1.Top + HEADER1.Height + REV_NO.Height + 10
        REV_NO.BackColor = System.Drawing.Color.Transparent
        REV_NO.AutoSize = True
        REV_NO.Font = New System.Drawing.Font("Arial Unicode MS", 8)
        REV_NO.Text = My.Application.Info.ProductName & " Ver. " & System.Windows.Forms.Application.ProductVersion
        ' Centred once its text has sized it.
        REV_NO.Left = (Me.Width - REV_NO.Width) / 2
        PCD_STATUS_MSG.BackColor = System.Drawing.Color.Transparent
        PCD_STATUS_MSG.Left = (Me.Width - PCD_STATUS_MSG.Width) / 2
        ' The status message sits one label height plus 10 pixels below the bottom of the version
        ' label.
        PCD_STATUS_MSG.Top = REV_NO.Top + REV_NO.Height + REV_NO.Height + 10
        ' The message text comes from entry 3 of the language table.
        PCD_STATUS_MSG.Text = EDM_Languages.LANG(3)
        PCD_STATUS_MSG.Font = New System.Drawing.Font("Arial Unicode MS", 12, System.Drawing.FontStyle.Bold)
    End Sub

End Class

''' <summary>
''' Module-wide helpers whose public fields ActiveScreen and ProcessInfo hold shared state between
''' calls.
''' </summary>
Module WinResize
    ''' <summary>
    ''' These are the Win32 ShowWindow command values; ShowMe uses the minimized and maximized ones.
    ''' </summary>
    Public Const SW_SHOWNORMAL As Integer = 1
    Public Const SW_SHOWMINIMIZED As Integer = 2
    Public Const SW_MAXIMIZE As Integer = 3
    ''' <summary>
    ''' Filled by DefineMyScreen: sW and sH are the working-area size, not the full bounds, and
    ''' Ratio is width divided by height.
    ''' </summary>
    Public Structure MyScreens
        Dim Name As String
        Dim sW As Long
        Dim sH As Long
        Dim DPI As Integer
        Dim Ratio As Double
    End Structure
    Public Structure RECT
        Dim top As Integer
        Dim right As Integer
        Dim left As Integer
        Dim height As Integer
    End Structure
    Public ActiveScreen As MyScreens
    ''' <summary>
    ''' Holds the StartTime text of the process last found by GetProcessInfo; KillProcessNet
    ''' compares a candidate's start time against it.
    ''' </summary>
    Public ProcessInfo As String
    ''' <summary>
    ''' GDI index for horizontal logical pixels per inch.
    ''' </summary>
    Private Const LOGPIXELSX As Integer = 88
    Public Declare Function ShowWindow Lib "user32" (ByVal hWnd As Integer, ByVal nCmdShow As Integer) As Integer
    #If Not WIN32_STANDIN Then
    Public Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
    #End If
    Public Declare Function GetClassName Lib "user32" Alias "GetClassNameA" (ByVal hWnd As Integer, ByVal lpClassName As String, ByVal nMaxCount As Integer) As Integer
    Public Declare Function GetActiveWindow Lib "user32" () As Integer
    Public Declare Function GetWindowText Lib "user32" Alias "GetWindowTextA" (ByVal hWnd As Integer, ByVal lpString As String, ByVal cch As Integer) As Integer
    Public Declare Function GetWindowTextLength Lib "user32" Alias "GetWindowTextLengthA" (ByVal hWnd As Integer) As Integer
    'PARAMETRI ED API PER DETERMINARE LA DIMENSIONE DELLO SCHERMO IN uso
    Private Declare Auto Function CreateDC Lib "gdi32.dll" (ByVal lpszDriver As String, ByVal lpszDeviceName As String, ByVal lpszOutput As String, ByVal devMode As IntPtr) As IntPtr
    Private Declare Auto Function DeleteDC Lib "gdi32.dll" (ByVal hdc As IntPtr) As Boolean
    Private Declare Function GetDeviceCaps Lib "gdi32.dll" (ByVal hdc As IntPtr, ByVal capindex As Int32) As Int32
    ''' <summary>
    ''' -1 means not yet queried; the DPI property fills this on first read and returns the cached
    ''' value afterwards.
    ''' </summary>
    Private _dpi As Integer = -1
    ' Serve per trovare un processo indipendentemente da chi lo ha lanciato
    Public Function FindProcessNet(ByRef NameProcess As String) As Boolean
        ' An empty name skips the scan and returns the default False.
        If Not NameProcess = "" Then
            Dim P As Process
            Dim Processes As Process() = Process.GetProcesses
            For Each P In Processes
                ' controllo se trovo il programma tra quelli in funzione
                Try
                    ' ProcessName has no ".exe" extension, so NameProcess must be given without
                    ' it.
                    If P.ProcessName = NameProcess Then
                        FindProcessNet = True
                        Exit Function
                    End If
                Catch E As InvalidOperationException
                    ' A process that ended after the list was taken is passed over.
                End Try
            Next
            FindProcessNet = False
        End If
    End Function


    ' Serve per uccidere un processo . provvede anche a selezionare fra più
    ' processi uguali (per esempio istanze multiple) quello che ha fatto partire il programma
    Public Function KillProcessNet(ByRef NameProcess As String) As Boolean
        Dim p As Process
        Dim Processes As Process()

        KillProcessNet = False

        ' An empty name returns False without touching any process.
        If Not NameProcess = "" Then
            Processes = Process.GetProcesses
            For Each p In Processes
                Try
                    System.Console.WriteLine(p.ProcessName)
                    If p.ProcessName = NameProcess Then
                        ' This rescans the process list and stores the start time of the first
                        ' process with this name in ProcessInfo.
                        GetProcessInfo(NameProcess)

                        ' The kill happens only when this process's start time text equals the
                        ' stored one; both sides use StartTime.ToString, so they are formatted the
                        ' same way.
                        If ProcessInfo = p.StartTime.ToString Then
                            p.Kill()
                            KillProcessNet = True
                        End If
                        ' The loop stops at the first process with the name, whether or not it was
                        ' killed, so at most one process is killed.
                        Exit For
                    End If
                Catch E As InvalidOperationException
                    ' A process that ended after the list was taken is passed over.
                End Try
            Next
        End If
    End Function

    ' Controlla che proceso chiamante sia l'eseguibile che ci è in funzione e non ad esempio il debugger
    Public Function GetProcessInfo(ByRef NameProcess As String) As DateTime
        Dim P As Process
        Dim Processes As Process()

        If Not NameProcess = "" Then
            ' Today (the current date at midnight) is returned when no name matches, and
            ' ProcessInfo then keeps its previous value.
            GetProcessInfo = Today()

            Try
                Processes = Process.GetProcesses

                For Each P In Processes
                    ' controllo se trovo il programma tra quelli in funzione
                    Try
                        If P.ProcessName = NameProcess Then
                            ' The start time is kept as text so KillProcessNet can compare it
                            ' directly with another StartTime.ToString.
                            ProcessInfo = P.StartTime.ToString
                            GetProcessInfo = P.StartTime
                            Exit Function
                        End If
                    Catch E As InvalidOperationException
                        ' A process that ended after the list was taken is passed over.
                    End Try
                Next
            Catch E As System.ComponentModel.Win32Exception
                ' A Win32Exception from the enumeration is shown in a message box, and the
                ' function returns Today.
                Dim Ex As New Exception()
                Ex = E.GetBaseException()
                MsgBox("GetProcessInfo - " & Ex.Message)
            End Try

        End If
    End Function



    Public Function ThisWindowIsActive(ByRef FormClass As String, ByRef FormCaption As String, ByRef MyClass_Renamed As String, ByRef MyTitle As String) As Integer
        Dim I, K As Integer

        K = 0
        I = FindWindow(FormClass, FormCaption)
        ' K stays 0 unless FindWindow returned a positive handle.
        If I > 0 Then K = I
        ThisWindowIsActive = K
    End Function


    ' Get the handle of a window 
    Public Function GetWinHandler(ByRef FormCaption As String) As Integer
        Try
            ' The result stays 0 if either lookup throws, because the exception is swallowed.
            GetWinHandler = 0

            Dim FormClass As String = FormClassName(FormCaption)

            GetWinHandler = FindWindow(FormClass, FormCaption)
        Catch ex As Exception
        End Try
    End Function

    ' Get the Class Name of the Form
    Public Function FormClassName(ByRef FormCaption As String) As String
        '-----------------------------------------------------------
        ' THIS FUNCTION WILL GET THE CLASS NAME FROM A GIVEN FORM
        ' CAPTION USING THE FindWindow FUNCTION.
        '-----------------------------------------------------------
        Dim FormClass As String
        Dim ClassLen As Integer
        Dim iHwnd As Integer

        ' vbNullString passes a null class, so only the caption is matched.
        iHwnd = FindWindow(vbNullString, FormCaption)

        If iHwnd = 0 Then
            FormClassName = ""
            Exit Function
        End If

        FormClass = Space(256)
        ' GetClassName returns the number of characters copied, and Left trims the 256-space
        ' buffer to that length; for example, a class name of 11 characters gives Left(FormClass,
        ' 11).
        ClassLen = GetClassName(iHwnd, FormClass, 256)
        FormClassName = Left(FormClass, ClassLen)

    End Function


    ''' <summary>
    ''' Identifies a window by its title when it has one, otherwise by its class; the kind of
    ''' identification and the class are returned through the ByRef arguments.
    ''' </summary>
    Public Function GetWindowIdentification(ByVal hWnd As Integer, ByRef sIDType As String, ByRef sClass As String) As String
        Dim lLen As Integer
        Dim sTemp As String

        lLen = GetWindowTextLength(hWnd)

        If lLen > 0 Then
            ' The extra character leaves room for the terminating null, which TrimNull removes.
            sTemp = Space(lLen + 1)
            GetWindowText(hWnd, sTemp, (lLen + 1))
            sIDType = "title"
            'get the window class
            sClass = Space(64)
            ' In this branch sClass is returned as the raw 64-character buffer, without trimming.
            GetClassName(hWnd, sClass, 64)
        Else
            sTemp = Space(64)
            GetClassName(hWnd, sTemp, 64)
            sClass = sTemp
            sIDType = "class"
        End If

        GetWindowIdentification = TrimNull(sTemp)

    End Function

    Public Function TrimNull(ByRef startstr As String) As String
        Dim pos As Integer

        ' The text is cut at the first null; for example, "Notepad" followed by a null and padding
        ' becomes "Notepad", and a string with no null is returned unchanged.
        pos = InStr(startstr, vbNullChar)

        If pos > 0 Then
            TrimNull = Left(startstr, pos - 1)
        Else
            TrimNull = startstr
        End If

    End Function

    Public Sub ShowMe(ByVal FormCaption As String, ByRef mode As Boolean)
        ' The class is looked up from the caption, so the FindWindow below matches on both class
        ' and caption.
        Dim FormClass As String = FormClassName(FormCaption)
        Dim FormHandle As Integer = FindWindow(FormClass, FormCaption)

        ' Make sure the window exists.
        If (FormHandle = 0) Then
            Exit Sub
        End If

        ' True maximizes the window and False minimizes it.
        Select Case mode
            Case True
                ShowWindow(FormHandle, SW_MAXIMIZE)
            Case False
                ShowWindow(FormHandle, SW_SHOWMINIMIZED)
            Case Else
                ShowWindow(FormHandle, SW_MAXIMIZE)
        End Select
    End Sub

    ''' <summary>
    ''' This handle-based overload only acts on True, maximizing the window; False leaves the window
    ''' as it is.
    ''' </summary>
    Public Sub ShowMe(ByVal FormHandle As Integer, ByRef mode As Boolean)
        ' Make sure the window exists.
        If (FormHandle = 0) Then
            Exit Sub
        End If

        Select Case mode
            Case True
                ShowWindow(FormHandle, SW_MAXIMIZE)
            Case False
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Scales the image file so its width equals DimRef, keeping the aspect ratio, and puts the
    ''' result in the picture box.
    ''' </summary>
    Public Sub ResizeThisPicture(ByRef DestImg As System.Windows.Forms.PictureBox, ByVal SourceImg As String, ByVal DimRef As Single)
        ' Source picture = SourceImg
        ' dimension in pixel for height and width is DimRef
        ' Destination picture is DestImg

        Try

            Dim bmpOriginal As Bitmap
            ' Create picture source
            bmpOriginal = New Bitmap(SourceImg)
            ' Resize picture
            Dim resizeFactor As Single = DimRef / bmpOriginal.Width
            ' Example: a 400x300 source with DimRef 200 gives a factor of 0.5 and a 200x150
            ' bitmap.
            Dim bmp As Bitmap = New Bitmap(CInt(bmpOriginal.Width * resizeFactor), CInt(bmpOriginal.Height * resizeFactor))
            Dim imgResized As Graphics
            imgResized = Graphics.FromImage(bmp)

            Dim xx As Integer = 0

            ' The new bitmap's width already equals DimRef up to rounding, so xx is normally 0; it
            ' is used as both the x and the y offset.
            xx = (DimRef - bmp.Width) / 2
            imgResized.DrawImage(bmpOriginal, xx, xx, bmp.Width, bmp.Height)
            imgResized.Dispose()
            DestImg.Image = bmp ' part of the same size of the control
            ' Disposing the source releases the file, which a Bitmap built from a path keeps open;
            ' the control keeps only the resized copy.
            bmpOriginal.Dispose()

        Catch ex As Exception
            ' Any failure, such as a missing file, is shown in a top-most box that names the path.
            clsTopMostMessageBox.Show("ResizeThisPicture error", SourceImg & " ---- " & ex.Message, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    Public ReadOnly Property DPI() As Integer
        Get
            If _dpi <> -1 Then Return _dpi

            _dpi = 96    ' default value

            Try
                ' Use GDI32 API's instead of Graphics object (which requires
                ' unmanaged code permission). All we need is a device context
                ' for the screen, which we can get with the 'DISPLAY' display driver
                Dim hdc As IntPtr = CreateDC("DISPLAY", Nothing, Nothing, IntPtr.Zero)
                If hdc <> IntPtr.Zero Then
                    ' LOGPIXELSX gives logical DPI, for example 96 at 100% scaling or 144 at 150%.
                    _dpi = GetDeviceCaps(hdc, LOGPIXELSX)
                    If _dpi = 0 Then _dpi = 96    ' fail-safe fallback
                    ' The DC is released only when it was created; if creation failed, 96 stays
                    ' cached.
                    DeleteDC(hdc)
                End If
            Catch ex As Exception
            End Try
            Return _dpi
        End Get
    End Property

    ' To define an Application Screen
    Public Function DefineMyScreen(ByRef MyControl As Windows.Forms.Control) As MyScreens
        Dim curScreen As System.Windows.Forms.Screen
        ' Find out which screen we're on, use it.
        curScreen = Screen.FromControl(MyControl)

        DefineMyScreen.Name = curScreen.DeviceName

        DefineMyScreen.sH = curScreen.WorkingArea.Height
        DefineMyScreen.sW = curScreen.WorkingArea.Width
        ' Example: a 1920x1040 working area gives a Ratio of about 1.846.
        DefineMyScreen.Ratio = curScreen.WorkingArea.Width / curScreen.WorkingArea.Height
        ' DPI goes through the cached property, so the device context is queried at most once per
        ' run.
        DefineMyScreen.DPI = DPI()
        Exit Function
    End Function

End Module
''' <summary>
''' Shows a MessageBox owned by a 1x1 top-most form so the dialog appears above other windows; the
''' owner is disposed once the dialog closes.
''' </summary>
Public Class clsTopMostMessageBox
    Public Shared Function Show(ByVal title As String, ByVal message As String, ByVal buttons As System.Windows.Forms.MessageBoxButtons, ByVal icons As System.Windows.Forms.MessageBoxIcon) As System.Windows.Forms.DialogResult
        Dim frm As New Form
        frm.Size = New System.Drawing.Size(1, 1)
        frm.StartPosition = System.Windows.Forms.FormStartPosition.Manual

        'Form far away
        Dim rect As System.Drawing.Rectangle = SystemInformation.VirtualScreen
        ' The owner form is placed beyond the virtual screen's extent so it is not visible.
        frm.Location = New System.Drawing.Point(rect.Bottom + 10, rect.Right + 10)
        frm.Show()
        frm.Focus()
        frm.BringToFront()
        ' A top-most owner makes the modal message box top-most as well.
        frm.TopMost = True
        Dim dlgRes As DialogResult = MessageBox.Show(frm, message, title, buttons, icons)

        'tidy up
        frm.Dispose()

        Return dlgRes

    End Function
End Class
