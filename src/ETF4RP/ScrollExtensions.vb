Namespace ETF4RP
Public Module ScrollExtensions
    ''' <summary>
    ''' The bar identifiers come from ModuleSyncTextbox1n6. Invalidate repaints the box after the
    ''' bar position changes.
    ''' </summary>
    Public Sub SetVScrollPos(ByVal tb As TextBox, ByVal value As Integer)
        NativeMethods.SetScrollPos(tb.Handle, ModuleSyncTextbox1n6.SB_VERT, value, True)
        tb.Invalidate()
    End Sub

    Public Sub SetHScrollPos(ByVal tb As TextBox, ByVal value As Integer)
        NativeMethods.SetScrollPos(tb.Handle, ModuleSyncTextbox1n6.SB_HORZ, value, True)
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
