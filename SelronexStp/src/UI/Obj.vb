' Shared helpers for Windows Forms controls and GDI+ images. They place and show forms, swap
' picture box images, drive a ToolStripProgressBar, write an integer's bits into lists of labels
' or check boxes and read them back as a number or hex text, fill a combo box with serial port
' names, and make translucent, recoloured, scaled or rotated copies of images. The bit helpers
' share one mapping: list element i stands for bit i, so element 0 is the least significant bit.
' The TransformImage overloads return new bitmaps owned by the caller, while MakeTransparentImage
' draws onto the canvas it is given and returns that same object.
Option Strict On
Option Explicit On
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO.Ports
Namespace UI
Public Class Obj

    ''' <summary>
    ''' Only the form's top-left corner is tested. A form whose corner is on some screen counts as
    ''' visible even if most of it is off-screen, and one whose corner falls in a gap between
    ''' monitors does not.
    ''' </summary>
    Public Shared Function CheckFormLocationOnScreen(ByVal frmObj As System.Windows.Forms.Form) As Boolean
        For Each scrObj As System.Windows.Forms.Screen In System.Windows.Forms.Screen.AllScreens
            If scrObj.Bounds.Contains(frmObj.Location) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Centres the form in the primary screen's working area, with &gt;&gt; 1 halving the spare
    ''' space. For example, X=0, Width=1920 and a form 800 wide give X=560. A form larger than the
    ''' area gets a position left of or above the area's origin.
    ''' </summary>
    Public Shared Function GetFormLocationCenterOfPrimaryScreen(ByVal frmObj As System.Windows.Forms.Form) As System.Drawing.Point
        Dim pswaObj As Rectangle = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea
        Return New System.Drawing.Point(pswaObj.X + ((pswaObj.Width - frmObj.Width) >> 1), pswaObj.Y + ((pswaObj.Height - frmObj.Height) >> 1))
    End Function

    ''' <summary>
    ''' Show returns at once. Setting Normal and then Activate restores a minimized form and brings
    ''' it to the front.
    ''' </summary>
    Public Shared Sub ShowDialog(ByVal frmObj As System.Windows.Forms.Form)
        With frmObj
            'Modeless実行
            .Show()
            .WindowState = System.Windows.Forms.FormWindowState.Normal
            .Activate()
        End With
    End Sub

    ''' <summary>
    ''' ShowDialog blocks until the form closes, so the two lines after it run only after that.
    ''' </summary>
    Public Shared Sub ShowModalDialog(ByVal frmObj As System.Windows.Forms.Form)
        With frmObj
            'Modal実行
            .ShowDialog()
            .WindowState = System.Windows.Forms.FormWindowState.Normal
            .Activate()
        End With
    End Sub

    ''' <summary>
    ''' Shows NewImage in the box and disposes the image it showed before, for boxes whose image is
    ''' drawn anew on every update and held nowhere else.
    ''' </summary>
    Public Shared Sub ReplaceImage(ByVal picObj As System.Windows.Forms.PictureBox, ByVal NewImage As Image)
        ' The old image is taken before the swap and disposed only after the box no longer shows
        ' it. NewImage must not be the image already shown, or that image gets disposed while
        ' still in use.
        Dim OldImage As Image = picObj.Image
        picObj.Image = NewImage
        If OldImage IsNot Nothing Then OldImage.Dispose()
    End Sub

    ''' <param name="Value">Optional Value:Setting Value</param>
    ''' <param name="Maximum">Optional Maximum:Progress Max Value</param>
    Public Shared Sub UpdateProgressValue(ByVal tspbObj As System.Windows.Forms.ToolStripProgressBar,
                                         Optional ByVal Value As Integer = -1,
                                         Optional ByVal Maximum As Integer = -1,
                                         Optional ByVal VisibleControl As Boolean = True)
        ' Value -1 means advance by one from the current value. Maximum -1 keeps the current
        ' maximum, and other values replace it before the range check below.
        With tspbObj

            'Progress Value
            If Value = -1 Then
                Value = .Value + 1
            End If

            'Progress Max Value
            If Maximum <> -1 AndAlso .Maximum <> Maximum Then
                .Maximum = Maximum
            End If

            'Refresh
            If Value >= .Maximum Then '.ValueとMaximum × N回でも更新する
                'ToolStripProgressBarの仕様なのか、.Valueが更新されない。
                '一旦ProgressBarの色が変わる(Repeat Color)。
                .Maximum = Value + 1
                ' Value is at or past Maximum here. The line above raised Maximum to Value+1, so
                ' Value+1 can be set, and then both are brought down to Value. For example,
                ' Maximum 10 and Value 12 step through Maximum 13, Value 13, Maximum 12, Value 12,
                ' so Maximum grows to follow Value.
                .Value = Value + 1
                .Maximum = Value
                .Value = Value
            Else
                ' Here Value is below Maximum, so Value+1 is still in range. Stepping to Value+1
                ' and back gives the same up-then-down sequence as the other branch. A Value below
                ' Minimum makes the setter throw.
                .Value = Value + 1
                .Value = Value
            End If

            If VisibleControl Then
                If Not .Visible Then
                    .Visible = True
                End If
            Else
                If .Visible Then
                    .Visible = False
                End If
            End If

        End With
    End Sub

    ''' <summary>
    ''' Scans from the top and returns the first selected row, with its index in RowIndex. When no
    ''' row is selected, it returns False and leaves RowIndex unchanged.
    ''' </summary>
    Public Shared Function CheckRowSelected(ByVal dgvObj As System.Windows.Forms.DataGridView, Optional ByRef RowIndex As Integer = -1) As Boolean
        'dgVPrgArea.SelectionMode -> FullRowSelect Property
        For i = 0 To dgvObj.Rows.Count - 1
            If dgvObj.Rows(i).Selected Then
                RowIndex = i
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Label i gets OnColor when bit i of Value is 1, and OffColor otherwise. Num is capped at the
    ''' list size. A Nothing entry is skipped but still uses up its bit, so later labels stay
    ''' aligned. For example, Value 5 (binary 101) with Num 3 colours labels 0 and 2 On and label 1
    ''' Off.
    ''' </summary>
    Public Shared Sub UpdateBitList(ByVal BitList As List(Of System.Windows.Forms.Label),
                                    ByVal Num As Integer,
                                    ByVal Value As Integer,
                                    ByVal OnColor As System.Drawing.Color,
                                    ByVal OffColor As System.Drawing.Color)
        If BitList.Count < Num Then Num = BitList.Count
        For i = 0 To Num - 1
            If BitList(i) IsNot Nothing Then
                If (Value And 1) = 1 Then
                    BitList(i).BackColor = OnColor
                Else
                    BitList(i).BackColor = OffColor
                End If
            End If
            Value = Value >> 1
        Next
    End Sub

    ''' <summary>
    ''' Same bit mapping as the colour-only overload, and it also sets each label's text to OnText
    ''' or OffText.
    ''' </summary>
    Public Shared Sub UpdateBitList(ByVal BitList As List(Of System.Windows.Forms.Label),
                                    ByVal Num As Integer,
                                    ByVal Value As Integer,
                                    ByVal OnColor As System.Drawing.Color,
                                    ByVal OffColor As System.Drawing.Color,
                                    ByVal OnText As String,
                                    ByVal OffText As String)
        If BitList.Count < Num Then Num = BitList.Count
        For i = 0 To Num - 1
            If BitList(i) IsNot Nothing Then
                If (Value And 1) = 1 Then
                    BitList(i).BackColor = OnColor
                    BitList(i).Text = OnText
                Else
                    BitList(i).BackColor = OffColor
                    BitList(i).Text = OffText
                End If
            End If
            Value = Value >> 1
        Next
    End Sub

    ''' <summary>
    ''' Colours follow the same bit mapping. Text(i) is written only when Text has at least Num
    ''' entries after the cap; otherwise only the colours change.
    ''' </summary>
    Public Shared Sub UpdateBitList(ByVal BitList As List(Of System.Windows.Forms.Label),
                                    ByVal Num As Integer,
                                    ByVal Value As Integer,
                                    ByVal OnColor As System.Drawing.Color,
                                    ByVal OffColor As System.Drawing.Color,
                                    ByVal Text() As String)
        If BitList.Count < Num Then Num = BitList.Count
        For i = 0 To Num - 1
            If BitList(i) IsNot Nothing Then
                If (Value And 1) = 1 Then
                    BitList(i).BackColor = OnColor
                Else
                    BitList(i).BackColor = OffColor
                End If
                If Text.Length >= Num Then
                    BitList(i).Text = Text(i)
                End If
            End If
            Value = Value >> 1
        Next
    End Sub

    'Recursive Function
    Public Shared Sub SetCheckBoxsChecked(ByVal Target As System.Windows.Forms.Control,
                                          Optional ByRef IsFirstChecked As Boolean = True,
                                          Optional ByRef Value As Boolean = False)

        ' Sets every check box below Target, at any depth, to one value: the inverse of the first
        ' check box found in depth-first order. IsFirstChecked and Value are ByRef, so the
        ' recursive calls share that choice. That first box is itself set to the new value too.
        ' For example, if the first box is checked, all boxes end up unchecked. Callers should
        ' leave both optional arguments at their defaults.
        For Each Ctrl As System.Windows.Forms.Control In Target.Controls
            If IsFirstChecked AndAlso TypeOf (Ctrl) Is System.Windows.Forms.CheckBox Then
                Value = Not CType(Ctrl, System.Windows.Forms.CheckBox).Checked
                IsFirstChecked = False
            End If
            If Ctrl.HasChildren Then
                SetCheckBoxsChecked(Ctrl, IsFirstChecked, Value)
            End If
            If TypeOf (Ctrl) Is System.Windows.Forms.CheckBox Then
                CType(Ctrl, System.Windows.Forms.CheckBox).Checked = Value
            End If
        Next

    End Sub

    'Same Function
    Public Shared Sub SetCheckBoxsChecked(ByVal Target As List(Of System.Windows.Forms.CheckBox),
                                          ByRef Value As Boolean)
        ' Value is ByRef but never written, so the caller's variable keeps its value.
        For Each CheckBox As System.Windows.Forms.CheckBox In Target
            CheckBox.Checked = Value
        Next
    End Sub

    Public Shared Sub SetCheckBoxesFlipChecked(ByVal Target As List(Of System.Windows.Forms.CheckBox),
                                               Optional ByVal Index As Integer = -1)
        Dim Value As Boolean
        ' Index -1 uses the last box as the reference. Every box in the list, including the
        ' reference, is set to that box's inverted state. An empty list makes Target(Index) throw.
        If Index = -1 Then Index = Target.Count - 1
        Value = Not Target(Index).Checked
        For Each cbxObj As System.Windows.Forms.CheckBox In Target
            cbxObj.Checked = Value
        Next
    End Sub

    'Reverse is .Checked = False & '0' positioned on Upper.
    Public Shared Sub UpdateBitList(ByVal BitList As List(Of System.Windows.Forms.CheckBox),
                                     ByVal Num As Integer,
                                     ByVal Value As Integer)
        ' Box i is checked when bit i of Value is 1. Unlike the label overloads, there is no
        ' Nothing check here.
        If BitList.Count < Num Then Num = BitList.Count
        For i = 0 To Num - 1
            BitList(i).Checked = ((Value And 1) = 1)
            Value = Value >> 1
        Next
    End Sub

    'Define this Order.
    Public Shared Function GetCheckedValue(ByVal BitList As List(Of System.Windows.Forms.CheckBox),
                                           Optional ByVal Num As Integer = -1) As Integer
        ' The cases are tried in order. -1 means every box. A value above 16 is capped at 16 or
        ' the list size, whichever is smaller. A value between the list size and 16 is capped at
        ' the list size. For example, Num 20 with 10 boxes gives 10. Other negative values leave
        ' the loop empty, so the result is 0.
        Select Case Num
            Case -1
                Num = BitList.Count
            Case Is > 16
                Num = Math.Min(16, BitList.Count)
            Case Is > BitList.Count
                Num = BitList.Count
        End Select
        Dim Value As Integer = 0
        'Reverse is .Checked = False & '0' positioned on Upper
        For i = 0 To Num - 1
            ' Each checked box i adds 2^i. For example, boxes 0 and 3 checked give 1 + 8 = 9.
            If BitList(i).Checked Then Value += 1 << i
        Next
        Return Value
    End Function

    Public Shared Function GetCheckedHex(ByVal BitList As List(Of System.Windows.Forms.CheckBox),
                                         Optional ByVal Num As Integer = -1, Optional ByVal With0x As Boolean = False) As String
        Dim Value As Integer = GetCheckedValue(BitList, Num)
        Dim HexNum As Integer
        ' The same capping as GetCheckedValue is repeated, because Num was passed ByVal and is
        ' needed here for the digit count.
        Select Case Num
            Case -1
                Num = BitList.Count
            Case Is > 16
                Num = Math.Min(16, BitList.Count)
            Case Is > BitList.Count
                Num = BitList.Count
        End Select
        ' One hex digit per four bits, rounded up. For example, 9 boxes give (8 \ 4) + 1 = 3
        ' digits, so a value of 9 becomes "009", or "0x009" with the prefix.
        HexNum = ((Num - 1) \ 4) + 1
        Dim Result As String = Convert.ToString(Value, 16).ToUpper.PadLeft(HexNum, "0"c)  '16進数(Hexa)に変換
        If With0x Then '16進数を表す先頭の"0x"を付加するかどうか
            Result = String.Format("{0}{1}", "0x", Result)
        End If
        Return Result
    End Function

    Public Shared Sub UpdateComPortList(ByVal cboObj As System.Windows.Forms.ComboBox,
                                        ByVal Value As String)
        Dim SerialPortNames As String() = SerialPort.GetPortNames()
        If SerialPortNames Is Nothing Then Exit Sub
        ' The sort is a string sort, so "COM10" comes before "COM2".
        Array.Sort(SerialPortNames)
        With cboObj
            Dim Items As System.Windows.Forms.ComboBox.ObjectCollection = .Items
            Items.Clear()
            For Each Port As String In SerialPortNames
                Items.Add(Port)
            Next
            Try
                ' Restores the previous choice by name after the list was cleared. If setting Text
                ' throws, the combo box is left with no selection.
                .Text = Value
            Catch ex As Exception
                .SelectedIndex = -1
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Create a drawing on indicated size image using Ratio(Transparent Rate).
    ''' </summary>
    ''' <returns>Bitmap</returns>
    ''' <param name="Canvas">Indicatec image size which is created.</param>
    ''' <param name="Src">Source Image.</param>
    ''' <param name="Ratio">Transparent Value 0(Full Transparent) - 1(No Transparent)</param>
    Public Shared Function MakeTransparentImage(Canvas As Bitmap, Src As Image, Ratio As Single) As Bitmap

        ' Ratio is clamped to the range 0 to 1, so out-of-range values act as fully transparent or
        ' fully opaque.
        If Ratio > 1 Then
            Ratio = 1
        ElseIf Ratio < 0 Then
            Ratio = 0
        End If
        '------------------ MAIN PROCESS ------------------
        Using g As Graphics = Graphics.FromImage(Canvas)
            'Set ColorMatrix[3][3] = Ratio
            Dim colormatrix As New System.Drawing.Imaging.ColorMatrix()
            colormatrix.Matrix00 = 1
            colormatrix.Matrix11 = 1
            colormatrix.Matrix22 = 1
            ' Matrix33 scales the alpha channel, so output alpha equals source alpha times Ratio.
            ' For example, Ratio 0.5 makes an opaque pixel half transparent. The other diagonal
            ' entries of 1 keep red, green and blue unchanged.
            colormatrix.Matrix33 = Ratio
            colormatrix.Matrix44 = 1
            'Set ImageAttributes
            Using imgAttr As New System.Drawing.Imaging.ImageAttributes()
                imgAttr.SetColorMatrix(colormatrix)
                'Apply ImageAttributes
                g.DrawImage(Src, New Rectangle(New Point(), Src.Size), 0, 0, Src.Width, Src.Height, GraphicsUnit.Pixel, imgAttr)
            End Using
        End Using
        '------------------ MAIN PROCESS ------------------

        Return Canvas
    End Function

    '----- GDI+ Memo 2 -----
    'Returns Image data which is drawn with converted from OldColor to NewColor and stretched to NewWidth*NewHeight.
    '-----------------------

    Public Shared Function TransformImage(ByVal Src As Image,
                                            ByVal OldColor As Color,
                                            ByVal NewColor As Color,
                                            Optional ByVal NewWidth As Integer = 0,
                                            Optional ByVal NewHeight As Integer = 0) As Image
        ' A width or height of 0 means keep the source size for that dimension.
        Dim NewBmp As New Bitmap(If(NewWidth = 0, Src.Width, NewWidth), If(NewHeight = 0, Src.Height, NewHeight))
        Dim imgAttribute As ImageAttributes
        Dim ColorMap(1) As ColorMap

        Dim BaseWidth As Integer = Src.Width
        Dim BaseHeight As Integer = Src.Height
        Dim DestWidth As Integer = If(NewWidth = 0, Src.Width, NewWidth)
        Dim DestHeight As Integer = If(NewHeight = 0, Src.Height, NewHeight)

        Using g As Graphics = Graphics.FromImage(NewBmp)
            ' Only the first entry is filled. Pixels whose colour exactly matches OldColor, alpha
            ' included, are drawn as NewColor, and all other pixels keep their colour.
            ColorMap = New ColorMap() {New System.Drawing.Imaging.ColorMap, New System.Drawing.Imaging.ColorMap}
            ColorMap(0).OldColor = OldColor
            ColorMap(0).NewColor = NewColor
            imgAttribute = New ImageAttributes
            Using imgAttribute
                imgAttribute.SetRemapTable(ColorMap)
                ' The whole source rectangle is stretched into the destination size, so the
                ' recolouring and the scaling happen in one draw.
                g.DrawImage(Src, New Rectangle(0, 0, DestWidth, DestHeight), 0, 0, BaseWidth, BaseHeight, GraphicsUnit.Pixel, imgAttribute)
            End Using
        End Using

        Return NewBmp
    End Function

    Public Shared Function TransformImage(ByVal Src As Image,
                                            ByVal Rotation As RotateFlipType,
                                            ByVal OldColor As Color,
                                            ByVal NewColor As Color,
                                            Optional ByVal NewWidth As Integer = 0,
                                            Optional ByVal NewHeight As Integer = 0) As Image
        Dim WorkImg As Image
        ' Rotation happens after scaling, so a 90-degree turn swaps the final size. For example,
        ' NewWidth 100 and NewHeight 50 give a 50×100 result.
        WorkImg = TransformImage(Src, OldColor, NewColor, NewWidth, NewHeight)
        WorkImg.RotateFlip(Rotation)
        Return WorkImg

    End Function


    Public Shared Function TransformImage(ByVal Src As Image, ByVal Rotation As RotateFlipType) As Image
        ' Copies Src into a new bitmap of the same size, so only the copy is rotated and Src stays
        ' as it was.
        Dim NewBmp As New Bitmap(Src)
        NewBmp.RotateFlip(Rotation)
        Return NewBmp

    End Function

End Class
End Namespace
