Imports RenleTro.Velvalin.Core

''' <summary>
''' Shows one ticket's fields, a row each. With ViewOnly the values can't be edited.
''' </summary>
Public Class FrmTicket

    Public Sub New(ByVal ticket As VelvalinLabel, ByVal ViewOnly As Boolean)
        InitializeComponent()

        Me.Text = "Ticket " & ticket.LabelNum
        For Each field In GetType(VelvalinLabel).GetProperties()
            dgvTicket.Rows.Add(field.Name, field.GetValue(ticket))
        Next
        FieldValue.ReadOnly = ViewOnly
    End Sub

End Class
