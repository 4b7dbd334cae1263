Imports System.Runtime.InteropServices

Public Module FunctionOuter
    Public Sub OpenSelectFile(ByVal FileName As String)
        Try
            ' The path is quoted so spaces survive; /select opens the folder with the file
            ' highlighted.
            Dim sInfo As String = "explorer.exe /select," + Chr(34) + FileName + Chr(34)
            Call Shell(sInfo, AppWinStyle.NormalFocus, False)
        Catch ex As Exception
        End Try
    End Sub
    Public Sub ExportLog()
        Try

        Catch ex As Exception
        End Try
    End Sub

#Region "UseAero"
    Public Sub UseAero(ByVal FormHandle As IntPtr, ByVal pMargins As Margins)
        Try
            Dim Enabled As Boolean = False
            ' Desktop composition only exists from Windows major version 6; older systems get no
            ' effect.
            If Environment.OSVersion.Version.Major >= 6 Then
                'if call Dwm function when system doesnt support Aero, an exception would be thrown
                'so checking here is required
                Variables.DwmIsCompositionEnabled(Enabled)
                If Enabled Then
                    'if Aero is enabled, let the dwm draw the form glass margin
                    Variables.DwmExtendFrameIntoClientArea(FormHandle, pMargins)
                Else
                    'paint the form in the control color and reset its transparency key
                    Control.FromHandle(FormHandle).BackColor = Color.FromKnownColor(KnownColor.Control)
                    CType(Control.FromHandle(FormHandle), Form).TransparencyKey = Color.Empty
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sequential layout keeps the field order Left, Right, Top, Bottom that DWM expects.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure Margins
        Public Left As Integer, Right As Integer, Top As Integer, Bottom As Integer
    End Structure
#End Region
End Module
