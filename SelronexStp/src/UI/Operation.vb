Imports System.Windows.Forms


Namespace UI
Public Class Operation
    ''' <summary>
    ''' Polls the current modifier state instead of reading an event. Example with Ctrl and Shift
    ''' held and Key = Keys.Control: False returns True because the Control bit is set. True returns
    ''' False because ModifierKeys is Control Or Shift, not Control alone.
    ''' </summary>
    Public Shared Function CheckModifierKeyDown(Key As Integer, OtherModifierKey As Boolean) As Boolean
        If OtherModifierKey Then
            Return (Control.ModifierKeys = Key)
        Else
            Return (Control.ModifierKeys And Key) = Key
        End If
    End Function

    Public Shared Function CheckModifierKeyDown(e As KeyEventArgs, Key As Integer, OtherModifierKey As Boolean) As Boolean
        ' Splits the requested combination into three flags. Only these bits are examined, so any
        ' key code included in Key has no effect in this overload.
        Dim _KeyAlt As Boolean = (Key And Keys.Alt) = Keys.Alt
        Dim _KeyCtrl As Boolean = (Key And Keys.Control) = Keys.Control
        Dim _KeyShift As Boolean = (Key And Keys.Shift) = Keys.Shift
        ' Each requested modifier must be down; an unrequested one causes rejection only when
        ' OtherModifierKey is True.
        If _KeyAlt Then
            If e.Alt = False Then Return False
        Else
            If OtherModifierKey Then
                If e.Alt Then Return False
            End If
        End If
        If _KeyCtrl Then
            If e.Control = False Then Return False
        Else
            If OtherModifierKey Then
                If e.Control Then Return False
            End If
        End If
        If _KeyShift Then
            If e.Shift = False Then Return False
        Else
            If OtherModifierKey Then
                If e.Shift Then Return False
            End If
        End If
        Return True
    End Function

    Public Shared Function CheckKeyAndModifierKeyDown(e As KeyEventArgs, Key As Integer, OtherModifierKey As Boolean) As Boolean
        Dim _KeyAlt As Boolean = (Key And Keys.Alt) = Keys.Alt
        Dim _KeyCtrl As Boolean = (Key And Keys.Control) = Keys.Control
        Dim _KeyShift As Boolean = (Key And Keys.Shift) = Keys.Shift
        ' _Key starts as the full combination, and each requested modifier bit is subtracted
        ' below, leaving only the key code. For example, Keys.Control Or Keys.Shift Or Keys.Z ends
        ' as Keys.Z.
        Dim _Key As Integer = Convert.ToInt32(Key)
        If _KeyAlt Then
            If e.Alt = False Then Return False
            ' Subtracting is equivalent to clearing the bit only because this branch has already
            ' established that the bit is set in Key.
            _Key = _Key - Keys.Alt
        Else
            If OtherModifierKey Then
                If e.Alt Then Return False
            End If
        End If
        If _KeyCtrl Then
            If e.Control = False Then Return False
            _Key = _Key - Keys.Control
        Else
            If OtherModifierKey Then
                If e.Control Then Return False
            End If
        End If
        If _KeyShift Then
            If e.Shift = False Then Return False
            _Key = _Key - Keys.Shift
        Else
            If OtherModifierKey Then
                If e.Shift Then Return False
            End If
        End If
        ' With OtherModifierKey, the key code must match exactly. Otherwise a requested key fails
        ' on a zero KeyCode, and otherwise e.KeyCode must also equal _Key exactly. When Key holds
        ' no key code (_Key = 0), any key passes.
        If OtherModifierKey Then
            If e.KeyCode = _Key Then Return True
            Return False
        ElseIf _Key <> 0 AndAlso e.KeyCode = CType(0, Keys) Then
            Return False
        ElseIf _Key <> 0 AndAlso e.KeyCode <> _Key Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' The wrappers differ only in the Keys combination they pass. Overloads without KeyEventArgs
    ''' poll the keyboard, and those with it read the event.
    ''' </summary>
    Public Shared Function AltKeyDown(Optional OtherModifierKey As Boolean = False) As Boolean
        Return CheckModifierKeyDown(Keys.Alt, OtherModifierKey)
    End Function

    Public Shared Function AltKeyDown(e As KeyEventArgs, Optional OtherModifierKey As Boolean = False) As Boolean
        Return CheckModifierKeyDown(e, Keys.Alt, OtherModifierKey)
    End Function

    Public Shared Function CtrlKeyDown(Optional OtherModifierKey As Boolean = False) As Boolean
        Return CheckModifierKeyDown(Keys.Control, OtherModifierKey)
    End Function

    Public Shared Function CtrlKeyDown(e As KeyEventArgs, Optional OtherModifierKey As Boolean = False) As Boolean
        Return CheckModifierKeyDown(e, Keys.Control, OtherModifierKey)
    End Function

    Public Shared Function ShiftKeyDown(Optional OtherModifierKey As Boolean = False) As Boolean
        Return CheckModifierKeyDown(Keys.Shift, OtherModifierKey)
    End Function

    Public Shared Function ShiftKeyDown(e As KeyEventArgs, Optional OtherModifierKey As Boolean = False) As Boolean
        Return CheckModifierKeyDown(e, Keys.Shift, OtherModifierKey)
    End Function

    Public Shared Function AltCtrlKeyDown(Optional OtherModifierKey As Boolean = False) As Boolean
        Return CheckModifierKeyDown(Keys.Alt Or Keys.Control, OtherModifierKey)
    End Function

    Public Shared Function AltCtrlKeyDown(e As KeyEventArgs, Optional OtherModifierKey As Boolean = False) As Boolean
        Return CheckModifierKeyDown(e, Keys.Alt Or Keys.Control, OtherModifierKey)
    End Function

    Public Shared Function AltShiftKeyDown(Optional OtherModifierKey As Boolean = False) As Boolean
        Return CheckModifierKeyDown(Keys.Alt Or Keys.Shift, OtherModifierKey)
    End Function

    Public Shared Function AltShiftKeyDown(e As KeyEventArgs, Optional OtherModifierKey As Boolean = False) As Boolean
        Return CheckModifierKeyDown(e, Keys.Alt Or Keys.Shift, OtherModifierKey)
    End Function

    Public Shared Function CtrlShiftKeyDown(Optional OtherModifierKey As Boolean = False) As Boolean
        Return CheckModifierKeyDown(Keys.Control Or Keys.Shift, OtherModifierKey)
    End Function

    Public Shared Function CtrlShiftKeyDown(e As KeyEventArgs, Optional OtherModifierKey As Boolean = False) As Boolean
        Return CheckModifierKeyDown(e, Keys.Control Or Keys.Shift, OtherModifierKey)
    End Function

    Public Shared Function AltCtrlShiftKeyDown(Optional OtherModifierKey As Boolean = False) As Boolean
        Return CheckModifierKeyDown(Keys.Alt Or Keys.Control Or Keys.Shift, OtherModifierKey)
    End Function

    Public Shared Function AltCtrlShiftKeyDown(e As KeyEventArgs, Optional OtherModifierKey As Boolean = False) As Boolean
        Return CheckModifierKeyDown(e, Keys.Alt Or Keys.Control Or Keys.Shift, OtherModifierKey)
    End Function

    ''' <summary>
    ''' The only wrapper that also requires a specific key code, so it needs the KeyEventArgs for
    ''' e.KeyCode.
    ''' </summary>
    Public Shared Function CtrlShiftZKeyDown(e As KeyEventArgs, Optional OtherModifierKey As Boolean = False) As Boolean
        Return CheckKeyAndModifierKeyDown(e, Keys.Control Or Keys.Shift Or Keys.Z, OtherModifierKey)
    End Function

    Public Shared Function CtrlShiftKeyDownMouseLeftClick(e As MouseEventArgs, Optional OtherModifierKey As Boolean = False) As Boolean
        ' The modifier state is polled at the moment of the call rather than taken from the mouse
        ' event, and e.Button must equal Left exactly.
        Return (CtrlShiftKeyDown(OtherModifierKey) AndAlso (e.Button = Windows.Forms.MouseButtons.Left))
    End Function
End Class
End Namespace
