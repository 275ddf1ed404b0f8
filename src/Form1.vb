''' <summary>
''' A Spanish present-tense conjugation drill. On load and after each answer, crearpregunta picks a
''' random verb from lstVerbos and a random person from 1 to 6, shows the verb with a pronoun from
''' enletras, and stores the expected form from conjugar in respuesta. evaluar then compares the
''' typed text with it. The shared counters preguntas and aciertos feed the score, and evaluar
''' relies on crearpregunta having run first because it divides by preguntas. Double-clicking a verb
''' lists all six of its forms.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' preguntas counts the questions shown, including the one on screen, and aciertos counts the
    ''' correct answers.
    ''' </summary>
    Private preguntas, aciertos As Integer
    ''' <summary>
    ''' respuesta holds the expected answer to the question currently on screen.
    ''' </summary>
    Private pregunta, respuesta As String

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Seeds Rnd from the clock, so each start asks other questions.
        Randomize()
        crearpregunta()
    End Sub

    ''' <summary>
    ''' Grading must come first, while respuesta still belongs to the question the user just
    ''' answered.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        evaluar()
        crearpregunta()
    End Sub

    Sub crearpregunta()
        Dim persona As Integer
        Dim verbo As String

        ' Rnd is in [0,1), so truncating Count*Rnd gives an index from 0 to Count-1; with 4 verbs,
        ' Rnd 0.99 gives 3.
        verbo = lstVerbos.Items(Int(lstVerbos.Items.Count * Rnd()))
        ' Gives a person from 1 to 6 with equal chance.
        persona = Int(Rnd() * 6) + 1
        lblPregunta.Text = verbo & ", " & enletras(persona) & ": "
        respuesta = conjugar(verbo, persona)
        ' Each question is counted when it is asked, so when evaluar runs the current question is
        ' already in the total.
        preguntas = preguntas + 1
    End Sub
    Sub evaluar()
        ' Plain string equality, so accents and letter case must match exactly.
        If txtRespuesta.Text = respuesta Then
            aciertos = aciertos + 1
        Else
            MsgBox(respuesta, MsgBoxStyle.Exclamation)
        End If
        ' Int truncates the percentage; 2 correct of 3 gives 66.67, shown as 66%.
        lblResultado.Text = aciertos & " correctos de los " & preguntas & "; " & Int(aciertos * 100 / preguntas) & "%"
    End Sub

    ''' <summary>
    ''' Maps persons 3 to 6 to a randomly chosen pronoun variant, so the same person can appear with
    ''' different pronouns.
    ''' </summary>
    Function enletras(ByVal persona As Integer) As String
        Select Case persona
            Case 1
                enletras = "yo"
            Case 2
                enletras = "tú"
            Case 3
                ' Int(Rnd*3)+1 yields 1, 2 or 3 with equal chance.
                Dim n As Single = Int(Rnd() * 3) + 1
                If n = 1 Then
                    enletras = "él"
                ElseIf n = 2 Then
                    enletras = "ella"
                ElseIf n = 3 Then
                    enletras = "usted"
                End If
            Case 4
                Dim n As Single = Int(Rnd() * 2) + 1
                If n = 1 Then
                    enletras = "nosotros"
                ElseIf n = 2 Then
                    enletras = "nosotras"
                End If
            Case 5
                Dim n As Single = Int(Rnd() * 2) + 1
                If n = 1 Then
                    enletras = "vosotros"
                ElseIf n = 2 Then
                    enletras = "vosotras"
                End If
            Case 6
                Dim n As Single = Int(Rnd() * 3) + 1
                If n = 1 Then
                    enletras = "ellos"
                ElseIf n = 2 Then
                    enletras = "ellas"
                ElseIf n = 3 Then
                    enletras = "ustedes"
                End If
        End Select
        ' For a person outside 1 to 6 no case sets a value, so the number itself is returned as
        ' text; for example, 7 gives "7".
        If enletras = "" Then enletras = persona
    End Function

    ''' <summary>
    ''' Builds regular present-tense forms by splitting off the last two letters. For example,
    ''' "hablar" with person 5 gives raiz "habl" and term "ar", so the result is "habláis". For any
    ''' other ending, persons 2 to 6 return "".
    ''' </summary>
    Function conjugar(ByVal verbo As String, ByVal persona As Integer)
        Dim conj As String = ""
        Dim raiz As String = Mid(verbo, 1, Len(verbo) - 2)
        Dim term As String = Mid(verbo, Len(verbo) - 1, 2)

        Select Case persona
            Case 1
                conj = raiz + "o"
                ' Verbs ending in -ger or -gir change g to j in the first person, so "coger" gives "cojo"
                ' and "dirigir" gives "dirijo".
                If Mid(verbo, Len(verbo) - 2, 3) = "ger" Or Mid(verbo, Len(verbo) - 2, 3) = "gir" Then
                    conj = Mid(verbo, 1, Len(verbo) - 3) + "jo"
                End If
            Case 2
                If term = "ar" Then conj = raiz + "as"
                If term = "er" Then conj = raiz + "es"
                If term = "ir" Then conj = raiz + "es"
            Case 3
                If term = "ar" Then conj = raiz + "a"
                If term = "er" Then conj = raiz + "e"
                If term = "ir" Then conj = raiz + "e"
            Case 4
                If term = "ar" Then conj = raiz + "amos"
                If term = "er" Then conj = raiz + "emos"
                If term = "ir" Then conj = raiz + "imos"
            Case 5
                If term = "ar" Then conj = raiz + "áis"
                If term = "er" Then conj = raiz + "éis"
                If term = "ir" Then conj = raiz + "ís"
            Case 6
                If term = "ar" Then conj = raiz + "an"
                If term = "er" Then conj = raiz + "en"
                If term = "ir" Then conj = raiz + "en"
        End Select
        Return conj
    End Function

    Private Sub cmdStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStop.Click
        ' Grades the pending answer before the final score is shown and the form closes.
        evaluar()
        MsgBox(lblResultado.Text)
        Me.Close()
    End Sub

    Private Sub lstVerbos_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstVerbos.DoubleClick
        Dim verbo As String = lstVerbos.Items(lstVerbos.SelectedIndex)
        Dim salida As String

        ' The pronouns for persons 3 to 6 are drawn at random again on every double-click.
        salida = enletras(1) & " " & conjugar(verbo, 1)
        salida = salida & vbCrLf & enletras(2) & " " & conjugar(verbo, 2)
        salida = salida & vbCrLf & enletras(3) & " " & conjugar(verbo, 3)
        salida = salida & vbCrLf & enletras(4) & " " & conjugar(verbo, 4)
        salida = salida & vbCrLf & enletras(5) & " " & conjugar(verbo, 5)
        salida = salida & vbCrLf & enletras(6) & " " & conjugar(verbo, 6)

        MsgBox(salida)

    End Sub
End Class
