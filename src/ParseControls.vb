' Relabels a form's controls with text from the MESSAGES section of a language file.
' ControlsCollection gathers the form's controls depth-first into one shared collection.
' UpdateCtrls walks that 1-based collection and looks up each control's TabIndex as a key. For
' ListViews it also looks up keys derived for each column and item. A lookup returning "ERROR"
' leaves that text unchanged. Because the collection field is Shared, constructing a new
' ControlsCollection replaces the list that every instance returns.
Option Explicit On
Public Module ParseControls
    Public Sub UpdateCtrls(ByVal code As Integer, ByRef MyCtrlsColl As ControlsCollection, ByVal ActiveForm As Form)
        Dim ctrl As New System.Windows.Forms.Control
        Dim font_name As String = ""
        Dim i, j, rows, cols, item As Integer
        Dim key As String
        Dim value As String
        Dim platform As Integer = 0

        Try
            MainPage.ERRORS.Text = LANG(1001)
            Console.WriteLine("The form is " + ActiveForm.Name)
            Console.WriteLine(MainPage.ERRORS.Text)

            cols = MyCtrlsColl.Controls.Count
            Console.WriteLine("Update " & cols & " Controls - Base Code = " & code)
            For j = 1 To cols
                ' A base code of 9000 skips every control, so nothing is relabelled.
                If code = 9000 Then Continue For
                ctrl = DirectCast(MyCtrlsColl.Controls(j), System.Windows.Forms.Control)

                ' Only controls whose TabIndex exceeds code get their own text; with code 100,
                ' TabIndex 100 is skipped and 101 is translated. The ListView handling below does
                ' not depend on this test.
                If ctrl.TabIndex > code Then
                    ' Str puts a leading space before positive numbers, and Trim removes it so the
                    ' key is just the digits.
                    key = Trim(Str(ctrl.TabIndex))
                    value = GetValueFromFile("MESSAGES", key, Language_File_Name)
                    Console.WriteLine(ctrl.Name & " :  " & ctrl.TabIndex & " @ " & j & ":  " & ctrl.Text & "     got from file: " & key & " - " & value & " Font:   " & ctrl.Font.FontFamily.Name)
                    If value <> "ERROR" Then
                        If CheckCMD.TypeUnicode Then
                            font_name = "Arial Unicode MS"
                        Else : font_name = "Arial"
                        End If
                        ' The font is rebuilt with the same size and style, only the family
                        ' changes.
                        ctrl.Font = New System.Drawing.Font(font_name, ctrl.Font.SizeInPoints, ctrl.Font.Style)
                        ctrl.Text = value
                    End If
                End If

                If TypeOf ctrl Is ListView Then
                    Dim lv As ListView = CType(ctrl, ListView)
                    Dim lvc As System.Windows.Forms.ListView.ColumnHeaderCollection = New System.Windows.Forms.ListView.ColumnHeaderCollection(lv)
                    ' The outer For evaluated its bound once, so reusing cols here does not change
                    ' how many controls are visited.
                    cols = lvc.Count

                    For i = 0 To cols - 1
                        ' Column keys are TabIndex*10 plus the 1-based column number; TabIndex 5,
                        ' first column gives "51".
                        key = Trim(Str(ctrl.TabIndex * 10 + i + 1))
                        value = GetValueFromFile("MESSAGES", key, Language_File_Name)
                        Console.WriteLine(ctrl.Name & " :  " & ctrl.TabIndex & " @ " & i & ":  " & lvc.Item(i).Name & ">>>  " & lvc.Item(i).Text & "     got from file: " & key & " - " & value & " Font:   " & ctrl.Font.FontFamily.Name)
                        If value <> "ERROR" Then
                            If CheckCMD.TypeUnicode Then
                                font_name = "Arial Unicode MS"
                            Else : font_name = ctrl.Font.Name
                            End If
                            ctrl.Font = New System.Drawing.Font(font_name, ctrl.Font.SizeInPoints, ctrl.Font.Style)
                            lvc.Item(i).Text = value
                        End If
                    Next

                    rows = lv.Items.Count
                    If rows > 0 Then
                        For i = 0 To rows - 1
                            ' Item keys are TabIndex*100 plus the 1-based item number; TabIndex 5,
                            ' third item gives "503".
                            key = Trim(Str(ctrl.TabIndex * 100 + i + 1))
                            value = GetValueFromFile("MESSAGES", key, Language_File_Name)
                            Console.WriteLine(ctrl.Name & " :  " & ctrl.TabIndex & " @ " & i & ":  >>>  " & lv.Items.Item(i).Text & "     got from file: " & key & " - " & value & " Font:   " & ctrl.Font.FontFamily.Name)
                            If value <> "ERROR" Then
                                If CheckCMD.TypeUnicode Then
                                    font_name = "Arial Unicode MS"
                                Else : font_name = ctrl.Font.Name
                                End If
                                ctrl.Font = New System.Drawing.Font(font_name, ctrl.Font.SizeInPoints, ctrl.Font.Style)
                                lv.Items.Item(i).Text = value
                            End If
                        Next
                    End If
                End If

            Next
            Console.WriteLine(MainPage.ERRORS.Text)
            MainPage.ERRORS.Text = ""

        Catch ex As Exception
            ' Any exception ends the whole pass, and controls already changed keep their new text.
            MsgBox("UpdatecontrolsText error: " & ex.Message)
        End Try
    End Sub

    Public Class ControlsCollection
        ''' <summary>
        ''' Shared so the nested ControlWalker can add to it without holding a reference to the
        ''' outer instance.
        ''' </summary>
        Private Shared m_controls As Collection
        Public Sub New(ByVal myForm As Form)
            m_controls = New Collection
            ' The walker object is not kept; its constructor does all the work of filling
            ' m_controls.
            Dim container As New ControlWalker(myForm)
        End Sub

        Public ReadOnly Property Controls() As Collection
            Get
                Controls = m_controls
            End Get
        End Property

        Private Class ControlWalker
            Private mContainer As Object
            Public Sub New(ByVal Container As Object)
                ' Container is typed Object, so HasChildren and Controls are resolved late-bound
                ' at run time.
                If Container.haschildren Then
                    Dim objCtrl As System.Windows.Forms.Control
                    For Each objCtrl In Container.controls
                        ' Each parent is added before its children, giving a depth-first,
                        ' parent-first order.
                        m_controls.Add(objCtrl)
                        If objCtrl.HasChildren Then
                            Dim walker As New ControlWalker(objCtrl)
                        End If
                    Next
                End If
            End Sub
        End Class
    End Class
End Module
