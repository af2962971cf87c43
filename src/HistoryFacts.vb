''' <summary>
''' Shows a fixed list of pyramid-treasure history facts in Label1 when the form loads, with the
''' window title set to match, and closes the form when the close button is pressed.
''' </summary>
Public Class HistoryFacts
    Private Sub HistoryFacts_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "History Facts - Pyramid Treasures"
        ' The facts are one string built with & and vbCrLf, where a double vbCrLf leaves a blank
        ' line; changing the facts means editing this expression.
        Label1.Text = "🏺 REAL HISTORY FACTS ABOUT THE PYRAMID TREASURES 🏺" & vbCrLf & vbCrLf &
        "1. Most pyramid treasures were stolen thousands of years ago by tomb raiders." & vbCrLf &
        "2. Ancient priests tried to protect the treasures by hiding them in secret chambers." & vbCrLf &
        "3. The Great Pyramid of Giza itself had little treasure — it was more of a royal tomb." & vbCrLf &
        "4. In the Valley of the Kings, some treasures survived, like those in Tutankhamun’s tomb." & vbCrLf &
        "5. Modern archaeologists use technology to locate hidden passages without damaging structures." & vbCrLf & vbCrLf &
        "Press 'Close' to return to the game."
    End Sub

    Private Sub ButtonClose_Click(sender As Object, e As EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub
End Class
