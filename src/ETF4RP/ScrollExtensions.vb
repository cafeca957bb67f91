Namespace ETF4RP
Public Module ScrollExtensions
    ''' <summary>
    ''' The bar identifiers come from ModuleSyncTextbox1n6. SetScrollPos moves only the bar, so the
    ''' scroll message that follows scrolls the text to it, as SyncScroll does. Invalidate repaints
    ''' the box after the bar position changes.
    ''' </summary>
    Public Sub SetVScrollPos(ByVal tb As TextBox, ByVal value As Integer)
        NativeMethods.SetScrollPos(tb.Handle, ModuleSyncTextbox1n6.SB_VERT, value, True)
        ModuleSyncTextbox1n6.SendMessage(tb.Handle, ModuleSyncTextbox1n6.WM_VSCROLL, ModuleSyncTextbox1n6.SB_THUMBPOSITION Or value << 16, 0)
        tb.Invalidate()
    End Sub

    Public Sub SetHScrollPos(ByVal tb As TextBox, ByVal value As Integer)
        NativeMethods.SetScrollPos(tb.Handle, ModuleSyncTextbox1n6.SB_HORZ, value, True)
        ModuleSyncTextbox1n6.SendMessage(tb.Handle, ModuleSyncTextbox1n6.WM_HSCROLL, ModuleSyncTextbox1n6.SB_THUMBPOSITION Or value << 16, 0)
        tb.Invalidate()
    End Sub

    Public Function GetVScrollPos(ByVal tb As TextBox) As Integer
        Return NativeMethods.GetScrollPos(tb.Handle, ModuleSyncTextbox1n6.SB_VERT)
    End Function

    Public Function GetHScrollPos(ByVal tb As TextBox) As Integer
        Return NativeMethods.GetScrollPos(tb.Handle, ModuleSyncTextbox1n6.SB_HORZ)
    End Function

End Module
End Namespace
