Imports System.IO.Ports

Public Class FormTests
    <Fact>
    Sub Le_chargement_liste_les_ports_et_regle_les_panneaux()
        Using form = Ouvrir()
            Assert.Equal(SerialPort.GetPortNames(), form.com.Items.Cast(Of String)().ToArray())
            Assert.False(form.GroupBox1.Visible)
            Assert.True(form.GroupBox2.Visible)
            Assert.False(form.GroupBox3.Visible)
            Assert.True(form.GroupBox4.Visible)
            Assert.False(form.connect.Visible Or form.envoi.Visible Or form.lire.Visible)
        End Using
    End Sub
End Class
