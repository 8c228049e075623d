''' <summary>
''' While in use, the message box that opens is centred over the owner form. The box is the open
''' form that was not open yet when this object was made; a timer looks for it while the box's own
''' message loop runs.
''' </summary>
Public Class Centered_MessageBox
    Implements IDisposable

    Private m_Owner As Form
    Private m_FormsBefore As New List(Of Form)
    Private WithEvents m_Timer As New System.Windows.Forms.Timer With {.Interval = 10}

    Public Sub New(ByVal owner As Form)
        m_Owner = owner
        m_FormsBefore.AddRange(Application.OpenForms.Cast(Of Form)())
        m_Timer.Start()
    End Sub

    Private Sub m_Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_Timer.Tick
        For Each box As Form In Application.OpenForms
            If box.Visible AndAlso Not m_FormsBefore.Contains(box) Then
                box.Location = New Point(m_Owner.Left + (m_Owner.Width - box.Width) \ 2, m_Owner.Top + (m_Owner.Height - box.Height) \ 2)
                m_Timer.Stop()
                Exit For
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Timer.Dispose()
    End Sub

End Class
