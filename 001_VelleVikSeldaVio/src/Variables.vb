' Holds program-wide state shared with MyFunction, the Desktop Window Manager imports, and the
' serializable record shapes stored in the XML log.
Imports System.Runtime.InteropServices
Imports VelleVik.SeldaVio.FunctionOuter

Friend Module Variables
    ''' <summary>
    ''' NowRecord is the current session; SaveLog appends it to LogList when closing.
    ''' </summary>
    Public NowRecord As StructureType.RecordList
    Public LogFileName As String, CompletePath As String
    <DllImport("dwmapi.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Public Function DwmIsCompositionEnabled(ByRef pfEnabled As Boolean) As Integer

    End Function

    <DllImport("dwmapi.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Public Function DwmExtendFrameIntoClientArea(ByVal hWnd As IntPtr, ByRef pMargin As Margins) As Integer

    End Function
    Public LogList As New List(Of StructureType.RecordList)
    Public Filter As New List(Of String)
    Public SelectedFilter As List(Of String)
    Public IsFormActive As Boolean = False
End Module
Public Class StructureType
    <Serializable()> _
    Public Structure RecordList
        ''' <summary>
        ''' Dim fields in a Structure are public, so XmlSerializer writes each one.
        ''' </summary>
        Dim Records As List(Of Record)
        Dim Time As String, AppName As String, EditionTitle As String, Version As String, InnerEdition As String
    End Structure
    <Serializable()> _
    Public Structure Record
        Dim Time As String, LogType As String, LogText As String
    End Structure
End Class
