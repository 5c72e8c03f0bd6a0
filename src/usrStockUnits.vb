Option Compare Text
''' <summary>
''' Cantidad de un producto en dos casillas: Stock (en la medida del producto, o en unidades) y
''' Units (número de unidades). CambiaTipo carga la medida del producto y los valores.
''' Stock.Tag dice cómo se cuenta Stock:
'''   0 = en la medida del producto (kg, l...), con decimales; Units va por separado.
'''   1 = el producto se mide en unidades: Stock y Units son la misma cantidad.
'''   2 = producto con medida contado en unidades (cmbTipo en "u", o con número de serie):
'''       Stock lleva las unidades y Units es la misma cantidad.
''' cmbTipo: índice 0 = "u", índice 1 = la medida del producto (sólo si no es unidades).
''' </summary>
Public Class usrStockUnits
    Public Event _ChangeStock()
    Public Event _ChangeUnits()

    Private valorStock As Decimal
    Private valorUnits As Decimal
    Private cargando As Boolean = False
    Private enlazando As Boolean = False

    ''' <summary>
    ''' stock va en la medida del producto y units en unidades. measure_id sólo se usa si no se
    ''' encuentra la medida del producto. Con sn ("1") se cuenta por unidades. enableTipo deja
    ''' elegir en cmbTipo entre unidades y la medida del producto.
    ''' </summary>
    Public Sub CambiaTipo(ByVal product_id As String, ByVal stock As Decimal, ByVal measure_id As String, ByVal units As Decimal, ByVal sn As String, ByVal enableTipo As Boolean)
        cargando = True
        Try
            Dim medida As String = DameDato("products_product", "measure_id", "id", product_id, "", "")
            If medida = "" Then medida = measure_id
            Dim serie As Boolean = (sn = "1" Or sn = "True")
            valorStock = stock
            valorUnits = units

            cmbTipo.Items.Clear()
            cmbTipo.Items.Add("u")
            If medida <> "1" Then cmbTipo.Items.Add(DameDato("config_measure", "symbol", "id", medida, "", ""))
            cmbTipo.SelectedIndex = IIf(serie, 0, cmbTipo.Items.Count - 1)
            cmbTipo.Enabled = enableTipo And cmbTipo.Items.Count > 1 And Not serie
            cmbTipo.Visible = enableTipo
            lblStock.Visible = Not enableTipo

            MuestraTipo()
        Finally
            cargando = False
        End Try
    End Sub

    Private Sub MuestraTipo()
        Stock.Tag = IIf(cmbTipo.SelectedIndex = 1, 0, IIf(cmbTipo.Items.Count = 1, 1, 2))
        lblStock.Text = cmbTipo.Text
        Stock.DecimalPlaces = IIf(Stock.Tag = 0, 3, 0)
        PonValor(Stock, IIf(Stock.Tag = 2, valorUnits, valorStock))
        PonValor(Units, IIf(Stock.Tag = 0, valorUnits, Stock.Value))
    End Sub

    ''' <summary>
    ''' El máximo y el mínimo se amplían si hace falta, para que el valor no se rechace.
    ''' </summary>
    Private Sub PonValor(ByVal n As NumericUpDown, ByVal v As Decimal)
        If v > n.Maximum Then n.Maximum = v
        If v < n.Minimum Then n.Minimum = v
        n.Value = v
    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipo.SelectedIndexChanged
        If cargando Then Exit Sub
        ' Elegido a mano: se muestra lo disponible en ese tipo, que pasa a ser el máximo
        MuestraTipo()
        Stock.Maximum = Stock.Value
        Units.Maximum = Units.Value
    End Sub

    Private Sub Stock_ValueChanged(sender As Object, e As EventArgs) Handles Stock.ValueChanged
        If Stock.Tag <> 0 And Not enlazando Then
            enlazando = True
            PonValor(Units, Stock.Value)
            enlazando = False
        End If
        RaiseEvent _ChangeStock()
    End Sub

    Private Sub Units_ValueChanged(sender As Object, e As EventArgs) Handles Units.ValueChanged
        If Stock.Tag <> 0 And Not enlazando Then
            enlazando = True
            PonValor(Stock, Units.Value)
            enlazando = False
        End If
        RaiseEvent _ChangeUnits()
    End Sub

    ''' <summary>
    ''' En Mono, tras un valor que pone el programa sin cambiar el texto (CambiaTipo, PonValor), la
    ''' casilla no toma por tecleado el cambio siguiente y Value seguiría con el valor anterior. Un
    ''' texto distinto del valor, con la casilla en uso, es del usuario: se marca como tecleado.
    ''' </summary>
    Private Shared ReadOnly Tecleado As Reflection.PropertyInfo = GetType(UpDownBase).GetProperty("UserEdit", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

    Private Sub Cantidad_TextChanged(sender As Object, e As EventArgs) Handles Stock.TextChanged, Units.TextChanged
        Dim n As NumericUpDown = sender
        If n.ContainsFocus AndAlso Not Tecleado.GetValue(n) AndAlso n.Text <> n.Value.ToString("F" & n.DecimalPlaces) Then Tecleado.SetValue(n, True)
    End Sub

    Private Sub Cantidad_Enter(sender As Object, e As EventArgs) Handles Stock.Enter, Units.Enter
        CType(sender, NumericUpDown).BackColor = ColorFocusTxt
    End Sub

    Private Sub Cantidad_Leave(sender As Object, e As EventArgs) Handles Stock.Leave, Units.Leave
        CType(sender, NumericUpDown).BackColor = ColorLostFocusTxt
    End Sub
End Class
