' Stand-in for the LabelArray of the Visual Basic 6 compatibility library
' (Microsoft.VisualBasic.Compatibility), which no package registry serves and Mono lacks.
' It holds the labels of one control array by their index, with only the members that
' frmMain.Designer.vb calls.
Namespace Global.Microsoft.VisualBasic.Compatibility.VB6

    ''' <summary>
    ''' The labels of one control array, each under its index.
    ''' </summary>
    Public Class LabelArray
        Inherits System.ComponentModel.Component
        Implements System.ComponentModel.ISupportInitialize

        Private ReadOnly Labels As New Dictionary(Of Short, Label)

        Public Sub New(ByVal Container As System.ComponentModel.IContainer)
            Container.Add(Me)
        End Sub

        ''' <summary>
        ''' Puts the label into the array under Index, replacing any label held there.
        ''' </summary>
        Public Sub SetIndex(ByVal o As Label, ByVal Index As Short)
            Labels(Index) = o
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
