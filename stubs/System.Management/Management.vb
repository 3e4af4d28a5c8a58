' Stand-in for WMI (System.Management), which Mono does not implement. Only the members that
' FrmMain.CheckOSVersion_Japanese calls: one Win32_OperatingSystem instance whose OSLanguage is
' the LCID of the machine's installed UI culture.
Imports System.Collections.Generic
Imports System.Globalization

Namespace System.Management
    Public Class ManagementClass
        Private ReadOnly myPath As String

        Public Sub New(path As String)
            myPath = path
        End Sub

        Public Function GetInstances() As ManagementObjectCollection
            Dim list As New List(Of ManagementObject)
            ' Any path other than Win32_OperatingSystem yields an empty collection here, whereas
            ' WMI returns the instances of whatever class the path names.
            If myPath = "Win32_OperatingSystem" Then
                Dim os As New ManagementObject
                os.Properties("OSLanguage") = CUInt(CultureInfo.InstalledUICulture.LCID)
                list.Add(os)
            End If
            Return New ManagementObjectCollection(list)
        End Function
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable(Of ManagementObject)
        Private ReadOnly myItems As List(Of ManagementObject)

        Friend Sub New(items As List(Of ManagementObject))
            myItems = items
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of ManagementObject) Implements IEnumerable(Of ManagementObject).GetEnumerator
            Return myItems.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return myItems.GetEnumerator()
        End Function
    End Class

    Public Class ManagementObject
        Friend ReadOnly Properties As New Dictionary(Of String, Object)

        Default Public ReadOnly Property Item(propertyName As String) As Object
            Get
                Return Properties(propertyName)
            End Get
        End Property
    End Class
End Namespace
