' Lets the operator pick one of two chuck holders for an alignment run and then either start or
' cancel it. Checking a holder's option stores that holder's part program and number in HS_PCDMIS
' and shows the program name on MainPage. The two options are kept mutually exclusive. Go runs the
' selected program as an "ALN" measurement and sets OkSeq, while Stop sets CanSeq. Load resets
' both shared flags, so callers read them only after the form closes.
Option Strict Off
Option Explicit On

Partial Public Class HS_AlignChucks
    Inherits System.Windows.Forms.Form

    Public Shared CanSeq As Boolean
    Public Shared OkSeq As Boolean

    Private m_IsInitializing As Boolean = True

    ''' <summary>
    ''' Setting this property to any value clears the flag; the assigned value is ignored.
    ''' </summary>
    Private Property IsInitializing() As Boolean
        Get
            Return m_IsInitializing
        End Get
        Set(ByVal Value As Boolean)
            m_IsInitializing = False
        End Set
    End Property

    ''' <summary>
    ''' The picture works as a clickable label: it toggles the option with the same index, which
    ''' then fires CheckStateChanged.
    ''' </summary>
    Private Sub ChuckOpImg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChuckOpImg.Click
        Dim Index As Short = ChuckOpImg.GetIndex(eventSender)
        If ChuckOption(Index).CheckState = System.Windows.Forms.CheckState.Checked Then
            ChuckOption(Index).CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            ChuckOption(Index).CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub

    Private Sub ChuckOption_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChuckOption.Click
        Dim Index As Short = ChuckOption.GetIndex(eventSender)
        If ChuckOption(Index).CheckState = System.Windows.Forms.CheckState.Checked Then
            ChuckOption(Index).CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            ChuckOption(Index).CheckState = System.Windows.Forms.CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' CheckState is tested as a Boolean, so Checked (and Indeterminate) count as true. Checking
    ''' one holder unchecks the other. Unchecking leaves ChuckPartProgram and ActiveHolder as they
    ''' were, so the program shown on the last line stays the previous selection.
    ''' </summary>
    Private Sub ChuckOption_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChuckOption.CheckStateChanged
        Dim Index As Short = ChuckOption.GetIndex(eventSender)
        Select Case Index
            Case 0
                If ChuckOption(Index).CheckState Then
                    ChuckOption(Index).CheckState = System.Windows.Forms.CheckState.Checked
                    ChuckOption(1).CheckState = System.Windows.Forms.CheckState.Unchecked
                    HS_PCDMIS.ChuckPartProgram = HS_PCDMIS.ChuckPartProgram1
                    HS_PCDMIS.ActiveHolder = 1
                Else
                    ChuckOption(Index).CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
            Case 1
                If ChuckOption(Index).CheckState Then
                    ChuckOption(Index).CheckState = System.Windows.Forms.CheckState.Checked
                    ChuckOption(0).CheckState = System.Windows.Forms.CheckState.Unchecked
                    HS_PCDMIS.ChuckPartProgram = HS_PCDMIS.ChuckPartProgram2
                    HS_PCDMIS.ActiveHolder = 2
                Else
                    ChuckOption(Index).CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
        End Select
        MainPage.ProgramNameText.Text = HS_PCDMIS.ChuckPartProgram
    End Sub

    Private Sub HS_AlignChucks_Load(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ChuckOpImg(0).Image = System.Drawing.Image.FromFile(HS_PCDMIS.ROOT_DIR & "GRAPHICS\BUTTONS\ALIGN_1_89.bmp")
        ChuckOpImg(1).Image = System.Drawing.Image.FromFile(HS_PCDMIS.ROOT_DIR & "GRAPHICS\BUTTONS\ALIGN_2_89.bmp")

        Me.Top = ((MainPage.Top + MainPage.DISP_DATA.Top) + 20)
        Me.Left = (MainPage.Left + 20)
        Me.Width = 175
        Me.Height = 335
        Me.Text = LANG(9061)
        CanSeq = False
        OkSeq = False

        ' The loop runs downward, so index 1 is checked first and then index 0, which unchecks
        ' index 1. Holder 1 and ChuckPartProgram1 end up selected.
        For I = 1 To 0 Step -1
            ChuckOption(I).CheckState = System.Windows.Forms.CheckState.Checked
        Next I

        Me.Enabled = True
        Me.TopLevel = True
        Me.TopMost = True
    End Sub

    Private Sub GoButton_Click(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs) Handles GoButton.Click
        ' If the selected program file is not found, a message is shown and the form stays open.
        If Not HS_PCDMIS.chk_if_exists(HS_PCDMIS.ChuckPartProgram) Then
            HS_PCDMIS.Msg = LANG(2001)
            HS_PCDMIS.DISPLAY_MSG((HS_PCDMIS.Msg))
            Exit Sub
        End If
        ' Unchecking both options does not change ChuckPartProgram, so the selection is still
        ' available to the lines below.
        ChuckOption(0).CheckState = System.Windows.Forms.CheckState.Unchecked
        ChuckOption(1).CheckState = System.Windows.Forms.CheckState.Unchecked
        OkSeq = True
        MainPage.ERRORS.Text = ""
        Me.Close()
        ' Prg_Full is assigned first because the short name and path are both derived from it.
        HS_PCDMIS.Obj_Messung.Prg_Full = HS_PCDMIS.ChuckPartProgram
        HS_PCDMIS.Obj_Messung.Prg_Short = HS_PCDMIS.GetShortFileName(HS_PCDMIS.Obj_Messung.Prg_Full)
        HS_PCDMIS.Obj_Messung.Prg_Path = HS_PCDMIS.GetPath(HS_PCDMIS.Obj_Messung.Prg_Full)
        MainPage.ProgramNameText.Text = HS_PCDMIS.Obj_Messung.Prg_Full
        MainPage.ERRORS.Text = LANG(2002)
        MainPage.SLMESS(1).Text = LANG(2003)
        HS_PCDMIS.MeasType = "ALN"
        ' The status slot shows LANG(2004) if RunPartProgram returns False, otherwise LANG(2005).
        If Not RunPartProgram() Then
            MainPage.SLMESS(9).Text = LANG(2004)
            Exit Sub
        End If
        MainPage.SLMESS(9).Text = LANG(2005)
    End Sub

    Private Sub StopButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopButton.Click
        Me.TopMost = False
        ' Stop closes the form without running anything. It sets only CanSeq and leaves OkSeq
        ' False, as Load set it.
        CanSeq = True
        MainPage.ERRORS.Text = ""
        Me.Close()
    End Sub

End Class
