' Stand-in for Microsoft.VisualBasic.Compatibility.VB6.Support, the VB6 compatibility library, which
' is not to be had here. A Module, so that both `Imports Microsoft.VisualBasic.Compatibility` and
' `Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support` reach VB6.SetItemData.
Imports System.Runtime.CompilerServices

Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Module Support

        ''' <summary>
        ''' Item data per list control and item index; an item never set reads 0.
        ''' </summary>
        Private ReadOnly ItemData As New ConditionalWeakTable(Of Object, Dictionary(Of Integer, Integer))

        Public Sub SetItemData(ByVal listControl As Object, ByVal index As Integer, ByVal data As Integer)
            ItemData.GetOrCreateValue(listControl)(index) = data
        End Sub

        Public Function GetItemData(ByVal listControl As Object, ByVal index As Integer) As Integer
            Dim data As Integer = 0
            ItemData.GetOrCreateValue(listControl).TryGetValue(index, data)
            Return data
        End Function

        ''' <summary>
        ''' The program's folder.
        ''' </summary>
        Public Function GetPath() As String
            Return System.Windows.Forms.Application.StartupPath
        End Function

    End Module

End Namespace
