''' <summary>
''' Shows built-in German help pages: when a node in the Content tree is selected, the node's
''' caption picks one of four fixed HTML texts, which is loaded into WebBrowser1. No state is kept
''' between selections, and each selection replaces the whole displayed page.
''' </summary>
Public Class Hilfe

    ''' <summary>
    ''' Runs after the tree's selection changes, so selecting a node again does not reload its page.
    ''' Each branch assigns DocumentText, which replaces the browser's current content.
    ''' </summary>
    Private Sub Content_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Content.AfterSelect
        ' The visible node caption is the only topic key, so renaming a node in the tree means
        ' changing the matching literal below, or that node falls through to the blank page.
        Dim s As System.String = e.Node.Text
        If s = "Wortergänzung" Then
            ' The page is one string joined with & and line continuations, using <br> for line
            ' breaks and <u> for the underlined title. Umlauts are written directly into the
            ' string.
            WebBrowser1.DocumentText = "<html><u>Die Wortergänzung</u><br><br>" & _
                    "Die Wortergänzung ist im neuen GothicTextEditor 3 deutlich beschleunigt.<br>" & _
                    "Sie ist nun schneller und effektiver. Aber wie wird sie verwendet?<br>" & _
                    "Beim Start von GTE werden der internen KeyWordListe schon einige Standarts hinzugefügt. Darunter alle Externals.<br>" & _
                    "Um die Liste noch zu erweitern, verwendet den Syntaxfilter.<br>" & _
                    "Um ein Wort verfollständigen zu lassen geht folgendermasen vor:<br>" & _
                    " - fangt einfach an zu schreiben<br>" & _
                    " - wenn euer Wort in der ChoiceBox unten rechts ausgewählt wurde, drückt F12<br>" & _
                    " - oder wenn ihr zu faul seid weiterzuschreiben, dann reicht auch ein Klick auf das Element, das eingefügt werden soll." & _
                    "</html>"
        ElseIf s = "Menü" Then
            ' This topic has only a title and a plain list of the menu entries. There are no links
            ' or details behind the entries.
            WebBrowser1.DocumentText = "<html><u>Das Menü</u><br><br>" & _
                "Im Menü findet ihr die Punkte:<br>" & _
                " - Datei<br>" & _
                " - Bearbeiten<br>" & _
                " - Ansicht<br>" & _
                " - Tools<br>" & _
                " - Optionen<br>" & _
                " - Links" & _
                "</html>"
        ElseIf s = "Dateileiste" Then
            WebBrowser1.DocumentText = "<html><u>Die Dateileiste</u><br><br>" & _
                    "Die Dateileiste findet ihr am linken Rand. Es ist keine übliche Dateileiste, die euch die Dateien eines Ordners anzeigt.<br>" & _
                    "Klickt auf den kleinen Bereich am oberen Rand der Dateileiste doppelt um eure src (zB. Die Gothic.src) auszuwählen.<br>" & _
                    "Das ist sowieso nützlich, damit ihr sie nicht immer wieder aussuchen müsst, zB. im Syntaxfilter.<br>" & _
                    "Anschließend wird die Datei geöffnet und es werden alle Dateien, die in der src festgehalten sind, in die Liste eingefügt.<br>" & _
                    "Um sie zu öffnen müsst ihr nur auf die Datei klicken.<br>" & _
                    "Um die src zu öffnen, braucht ihr nur auf den als Link dargestellten Dateinamen klicken.<br>" & _
                    "Wenn ihr der Src Einträge hinzufügt müsst ihr sie neu auswählen um die Liste zu aktualisieren." & _
                    "</html>"
        ElseIf s = "KeyWord Bibliothek" Then
            ' Every topic is written the same way: an inline HTML string assigned to DocumentText.
            ' Adding a topic means a new ElseIf and a tree node with exactly the same caption.
            WebBrowser1.DocumentText = "<html><u>Die Bibliothek</u><br><br>" & _
                "Unter dem Codefenster auf der linken Seite findet ihr eine Liste der internen KeyWordListe<br>" & _
                "Dort sind alle gefilterten Definitionen aufgelistet und sortiert.<br>" & _
                "Das ist nützlich um zum Beispiel zu sehen, welche Parameter eine Funktion verlangt,<br>" & _
                "oder welchen Wert eine Konstante annimmt.<br>" & _
                "<br>" & _
                " Um der inernen KeyWordListe Einträge hinzuzufügen, müsst ihr entweder den Syntaxfilter nutzen, oder die Ausgabe filtern." & _
                "</html>"
        Else
            ' Any caption not matched above shows an empty document instead of keeping the
            ' previous topic.
            WebBrowser1.DocumentText = ""
        End If
    End Sub
End Class
