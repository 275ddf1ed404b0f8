Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Each test drives the form as a user would: it fills txtRespuesta, clicks the buttons, then reads
''' lblPregunta, lblResultado and the text of any message box.
''' </summary>
Public Class Form1Tests
    ' The pronouns enletras may give for persons 1 to 6.
    Private ReadOnly pronombres()() As String = {
        ({"yo"}), ({"tú"}), ({"él", "ella", "usted"}), ({"nosotros", "nosotras"}),
        ({"vosotros", "vosotras"}), ({"ellos", "ellas", "ustedes"})}

    ' The verb and the pronoun of the question on screen, "verbo, pronombre: ".
    Private Function Partes(f As conjugaciones1.Form1) As String()
        ' The question must be exactly two single-word tokens followed by a trailing ": ". In
        ' .NET, \w also matches accented letters such as the ú in "tú".
        Dim m = Text.RegularExpressions.Regex.Match(f.lblPregunta.Text, "^(\w+), (\w+): $")
        Assert.True(m.Success, f.lblPregunta.Text)
        Return {m.Groups(1).Value, m.Groups(2).Value}
    End Function

    Private Function Correcta(f As conjugaciones1.Form1) As String
        Dim p = Partes(f)
        ' FindIndex gives the 0-based group that holds the pronoun, and +1 turns it into a person
        ' from 1 to 6. For example, "nosotras" is in group 3, so the person is 4.
        Return f.conjugar(p(0), Array.FindIndex(pronombres, Function(x) x.Contains(p(1))) + 1)
    End Function

    ' Runs accion and returns the text of the message box it opens, closing it; Nothing if none opens.
    ' Mono's message box keeps its text in the field msgbox_text.
    Private Function Mensaje(accion As Action) As String
        Dim texto As String = Nothing
        ' This is a Windows Forms timer, so it only ticks while a message loop runs, such as the
        ' loop a modal message box runs. Any open form other than Form1 is taken to be that box.
        Dim reloj As New Timer With {.Interval = 100}
        AddHandler reloj.Tick,
            Sub()
                For Each caja As Form In Application.OpenForms
                    If TypeOf caja IsNot conjugaciones1.Form1 Then
                        ' The timer stops before the box is read and closed, so a later tick
                        ' cannot read another form.
                        reloj.Stop()
                        texto = caja.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(caja)
                        caja.Close()
                        Exit For
                    End If
                Next
            End Sub
        reloj.Start()
        ' If accion opens a box, this call blocks until the tick closes it.
        accion()
        ' If no box ever opened, disposing the timer stops it, and texto stays Nothing.
        reloj.Dispose()
        Return texto
    End Function

    <Fact>
    Sub AlEmpezarPreguntaUnVerboDeLaListaEnUnaPersona()
        ' This uses the default instance from My.Forms, not a new form.
        Using f = Global.conjugaciones1.My.MyProject.Forms.Form1
            f.Show()
            Dim p = Partes(f)
            Assert.Contains(p(0), f.lstVerbos.Items.Cast(Of String)())
            Assert.Contains(pronombres, Function(x) x.Contains(p(1)))
        End Using
        ' Rnd starts from the same state on each new thread, as in each new run: a start must seed it.
        Dim alEmpezar = Function()
                            Dim siguiente As Single
                            ' Each call runs on a fresh thread, so Rnd begins from a thread's
                            ' initial state unless showing the form seeds it.
                            Dim hilo As New Threading.Thread(Sub()
                                                                 Using g As New conjugaciones1.Form1
                                                                     g.Show()
                                                                     siguiente = Rnd()
                                                                 End Using
                                                             End Sub)
                            hilo.Start()
                            hilo.Join()
                            ' The pause keeps the two starts apart in time, so a seed taken from
                            ' the clock would differ.
                            Threading.Thread.Sleep(50)
                            Return siguiente
                        End Function
        Assert.NotEqual(alEmpezar(), alEmpezar())
    End Sub

    <Fact>
    Sub ProximoPuntuaMuestraLaCorrectaYSacaOtraPregunta()
        Using f As New conjugaciones1.Form1
            f.Show()
            f.txtRespuesta.Text = Correcta(f)
            Assert.Null(Mensaje(AddressOf f.cmdNext.PerformClick))
            Assert.Equal("1 correctos de los 1; 100%", f.lblResultado.Text)
            ' The correct form is read before the click, because the click replaces the question.
            Dim esperada = Correcta(f)
            f.txtRespuesta.Text = "mal"
            ' A wrong answer opens a box with the correct form. 1 right out of 2 gives 50%.
            Assert.Equal(esperada, Mensaje(AddressOf f.cmdNext.PerformClick))
            Assert.Equal("1 correctos de los 2; 50%", f.lblResultado.Text)
        End Using
    End Sub

    <Fact>
    Sub BastaYaPuntuaDaElResultadoYCierra()
        ' There is no Using here: cmdStop is expected to close the form, which disposes it, and
        ' the result goes in a box.
        Dim f As New conjugaciones1.Form1
        f.Show()
        f.txtRespuesta.Text = Correcta(f)
        Assert.Equal("1 correctos de los 1; 100%", Mensaje(AddressOf f.cmdStop.PerformClick))
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Sub DobleClicMuestraLasSeisFormasDelVerbo()
        Using f As New conjugaciones1.Form1
            f.Show()
            f.lstVerbos.SelectedItem = "coger"
            ' OnDoubleClick is protected, so it is found by reflection and invoked on the list to
            ' raise its DoubleClick.
            Dim dobleClic = GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance)
            Assert.Matches("^yo cojo\r\ntú coges\r\n(él|ella|usted) coge\r\nnosotr[oa]s cogemos\r\n" &
                           "vosotr[oa]s cogéis\r\n(ellos|ellas|ustedes) cogen$",
                           Mensaje(Sub() dobleClic.Invoke(f.lstVerbos, {EventArgs.Empty})))
        End Using
    End Sub

    <Fact>
    Sub ConjugarLasTerminacionesArErIr()
        Using f As New conjugaciones1.Form1
            ' This builds the six forms for persons 1 to 6, in order.
            Dim formas = Function(verbo As String) Enumerable.Range(1, 6).Select(Function(p) CStr(f.conjugar(verbo, p))).ToArray()
            Assert.Equal({"hablo", "hablas", "habla", "hablamos", "habláis", "hablan"}, formas("hablar"))
            Assert.Equal({"como", "comes", "come", "comemos", "coméis", "comen"}, formas("comer"))
            Assert.Equal({"vivo", "vives", "vive", "vivimos", "vivís", "viven"}, formas("vivir"))
            Assert.Equal("cojo", f.conjugar("coger", 1))
            Assert.Equal("dirijo", f.conjugar("dirigir", 1))
            ' For "oír", only persons 2 to 6 are checked, and each must be empty.
            Assert.All(formas("oír").Skip(1), Sub(forma) Assert.Equal("", forma))
        End Using
    End Sub

    <Fact>
    Sub EnletrasDaLosPronombresDeCadaPersonaYSinoElNumero()
        Using f As New conjugaciones1.Form1
            For persona = 1 To 6
                Dim vistos As New HashSet(Of String)
                ' With 200 draws, missing one of three pronouns has about 3·(2/3)^200 chance,
                ' which is negligible.
                For vez = 1 To 200
                    vistos.Add(f.enletras(persona))
                Next
                ' SetEquals fails both on a pronoun never drawn and on an unexpected one.
                Assert.True(vistos.SetEquals(pronombres(persona - 1)), String.Join(" ", vistos))
            Next
            Assert.Equal("7", f.enletras(7))
        End Using
    End Sub

    <Fact>
    Sub EvaluarCuentaMalUnaRespuestaSinTilde()
        Using f As New conjugaciones1.Form1
            f.Show()
            Dim intentos = 0
            ' New questions are drawn until one uses vosotros/vosotras, the person whose endings
            ' carry an accent. The loop stops after 100 tries.
            Do Until f.lblPregunta.Text.Contains("vosotr") OrElse intentos = 100
                f.crearpregunta()
                intentos += 1
            Loop
            Dim esperada = Correcta(f)
            ' Stripping the accents turns, for example, "vivís" into "vivis".
            f.txtRespuesta.Text = esperada.Replace("á", "a").Replace("é", "e").Replace("í", "i")
            ' evaluar is called directly. An unaccented answer still opens the box with the
            ' accented form and scores 0.
            Assert.Equal(esperada, Mensaje(AddressOf f.evaluar))
            Assert.StartsWith("0 correctos", f.lblResultado.Text)
        End Using
    End Sub
End Class
