''' <summary>
''' Scales a form to the primary screen's size relative to the size it was designed at, moving and
''' resizing controls through Form.Scale and then rescaling every font by hand. ResizeForm enlarges
''' by the screen/designer ratio and ReduceForm shrinks by the inverse. Both store the ratio in the
''' shared fields that ResizeControlStore reads, so that helper only works after one of them has
''' run. ResizeGrid and ResizeGridView widen grid columns by screen width over mWidht.
''' </summary>
Public Class claseResizeForm
    ''' <summary>
    ''' These ratios persist between calls and hold whatever the last ResizeForm or ReduceForm
    ''' computed.
    ''' </summary>
    Dim f_HeightRatio As Single = Nothing
    Dim f_WidthRatio As Single = Nothing
    Dim intI, intC, intR, intW As Integer
    Sub ResizeForm(ByVal ObjForm As Form, _
                     ByVal DesignerWidth As Integer, _
                     ByVal DesignerHeight As Integer)
        Dim objCtl As Control
        Dim intFormWidth, intFormHeight, intDesignerWidth, intDesignerHeight As Integer
        'Setup the defaults...
        intDesignerWidth = DesignerWidth
        intDesignerHeight = DesignerHeight
        intFormWidth = Screen.PrimaryScreen.Bounds.Width
        intFormHeight = Screen.PrimaryScreen.Bounds.Height
        ' Integer "/" yields a Double. With a 1920x1080 screen and a 1024x768 design, the width
        ' ratio is 1.875 and the height ratio is 1.40625.
        f_WidthRatio = intFormWidth / intDesignerWidth
        f_HeightRatio = intFormHeight / intDesignerHeight
        ' Turning off automatic scaling keeps the framework from applying its own font or DPI
        ' scaling on top of the manual Scale below.
        ObjForm.AutoScaleMode = AutoScaleMode.None
        ' Scale moves and resizes the form and its child controls but leaves fonts alone, hence
        ' the font loops that follow.
        ObjForm.Scale(New SizeF(f_WidthRatio, f_HeightRatio))
        ' Loop through all controls and resize..
        For Each objCtl In ObjForm.Controls
            ' Containers are handed to the recursive helper, which also rescales the container's
            ' own font. Leaf controls are rescaled here directly.
            If objCtl.HasChildren Then
                ResizeControlStore(objCtl)
            Else
                ' Only the height ratio sizes fonts, so 8.25pt becomes about 11.6pt in the example
                ' above. The trailing 0 is the GDI character set.
                objCtl.Font = New Font(objCtl.Font.FontFamily, _
                                    objCtl.Font.Size * f_HeightRatio, _
                                    objCtl.Font.Style, _
                                    objCtl.Font.Unit, _
                                    0)
            End If
        Next
        ' The form's own font is rescaled after all its controls.
        ObjForm.Font = New Font(ObjForm.Font.FontFamily, _
                                ObjForm.Font.Size * f_HeightRatio, _
                                ObjForm.Font.Style, _
                                ObjForm.Font.Unit, _
                                0)
    End Sub
    ' Resize controls on containers.. 
    Private Sub ResizeControlStore(ByVal objCtl As Control)

        Dim objCtl2 As Control
        ' The Else branch runs only for a control without children, which this class's callers
        ' never pass.
        If objCtl.HasChildren Then
            ' Loop through and resize each control..
            For Each objCtl2 In objCtl.Controls
                If objCtl2.HasChildren Then
                    ResizeControlStore(objCtl2)
                Else
                    objCtl2.Font = New Font(objCtl2.Font.FontFamily, _
                                            objCtl2.Font.Size * f_HeightRatio, _
                                            objCtl2.Font.Style, _
                                            objCtl2.Font.Unit, _
                                            0)
                End If
            Next
            ' The container's font is rescaled after its children, using the same stored height
            ' ratio.
            objCtl.Font = New Font(objCtl.Font.FontFamily, _
                                         objCtl.Font.Size * f_HeightRatio, _
                                         objCtl.Font.Style, _
                                         objCtl.Font.Unit, _
                                         0)
        Else
            objCtl.Font = New Font(objCtl.Font.FontFamily, _
                                        objCtl.Font.Size * f_HeightRatio, _
                                        objCtl.Font.Style, _
                                        objCtl.Font.Unit, _
                                        0)
        End If
    End Sub
    Sub ReduceForm(ByVal ObjForm As Form, _
                    ByVal DesignerWidth As Integer, _
                    ByVal DesignerHeight As Integer)
        Dim objCtl As Control
        Dim intFormWidth, intFormHeight, intDesignerWidth, intDesignerHeight As Integer
        'Setup the defaults...
        intDesignerWidth = DesignerWidth
        intDesignerHeight = DesignerHeight
        intFormWidth = Screen.PrimaryScreen.Bounds.Width
        intFormHeight = Screen.PrimaryScreen.Bounds.Height
        ' This is the inverse of ResizeForm, so 1024 over 1920 gives about 0.533 and shrinks the
        ' form.
        f_WidthRatio = intDesignerWidth / intFormWidth
        f_HeightRatio = intDesignerHeight / intFormHeight
        ObjForm.AutoScaleMode = AutoScaleMode.None
        ObjForm.Scale(New SizeF(f_WidthRatio, f_HeightRatio))
        ' Loop through all controls and resize..
        For Each objCtl In ObjForm.Controls
            If objCtl.HasChildren Then
                ResizeControlStore(objCtl)
            Else
                objCtl.Font = New Font(objCtl.Font.FontFamily, _
                                    objCtl.Font.Size * f_HeightRatio, _
                                    objCtl.Font.Style, _
                                    objCtl.Font.Unit, _
                                    0)
            End If
        Next
        ObjForm.Font = New Font(ObjForm.Font.FontFamily, _
                                ObjForm.Font.Size * f_HeightRatio, _
                                ObjForm.Font.Style, _
                                ObjForm.Font.Unit, _
                                0)
    End Sub
    Sub ResizeGrid()
        intW = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
        ' Only the first table style's columns are adjusted. A 100-pixel column with a 1920 screen
        ' and mWidht of 1024 becomes CInt(187.5), which is 188.
        intC = mGrd.TableStyles.Item(0).GridColumnStyles.Count
        For intI = 0 To intC - 1
            intR = mGrd.TableStyles.Item(0).GridColumnStyles(intI).Width
            mGrd.TableStyles.Item(0).GridColumnStyles(intI).Width = CInt(intR * (intW / mWidht))
        Next
    End Sub
    Sub ResizeGridView()
        intW = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
        ' Each DataGridView column is scaled from its current width, so calling this twice
        ' compounds the change.
        intC = mGrdView.ColumnCount
        For intI = 0 To intC - 1
            intR = mGrdView.Columns(intI).Width
            mGrdView.Columns(intI).Width = CInt(intR * (intW / mWidht))
        Next
    End Sub
End Class
