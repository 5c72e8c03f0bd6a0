Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  Una clase de recurso fuertemente tipado, para buscar cadenas traducidas, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class es
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Devuelve la instancia de ResourceManager almacenada en caché utilizada por esta clase.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("CALRODOR.es", GetType(es).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Invalida la propiedad CurrentUICulture del subproceso actual para todas las
        '''  búsquedas de recursos mediante esta clase de recurso fuertemente tipado.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a A crédito.
        '''</summary>
        Friend Shared ReadOnly Property a_credito() As String
            Get
                Return ResourceManager.GetString("a_credito", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Aceptada.
        '''</summary>
        Friend Shared ReadOnly Property aceptada() As String
            Get
                Return ResourceManager.GetString("aceptada", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Aceptar.
        '''</summary>
        Friend Shared ReadOnly Property aceptar() As String
            Get
                Return ResourceManager.GetString("aceptar", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Actualizar.
        '''</summary>
        Friend Shared ReadOnly Property actualizar() As String
            Get
                Return ResourceManager.GetString("actualizar", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Agencia de envío.
        '''</summary>
        Friend Shared ReadOnly Property agencia_envio() As String
            Get
                Return ResourceManager.GetString("agencia_envio", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Alameda.
        '''</summary>
        Friend Shared ReadOnly Property Alameda() As String
            Get
                Return ResourceManager.GetString("Alameda", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Almacén.
        '''</summary>
        Friend Shared ReadOnly Property almacen() As String
            Get
                Return ResourceManager.GetString("almacen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Almacén destino.
        '''</summary>
        Friend Shared ReadOnly Property almacen_destino() As String
            Get
                Return ResourceManager.GetString("almacen_destino", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Almacén origen.
        '''</summary>
        Friend Shared ReadOnly Property almacen_origen() As String
            Get
                Return ResourceManager.GetString("almacen_origen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Almacen predefinido.
        '''</summary>
        Friend Shared ReadOnly Property almacenpredef() As String
            Get
                Return ResourceManager.GetString("almacenpredef", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Importe.
        '''</summary>
        Friend Shared ReadOnly Property amount() As String
            Get
                Return ResourceManager.GetString("amount", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Anular DEVOLUCIÓN de.
        '''</summary>
        Friend Shared ReadOnly Property anular_devolucion() As String
            Get
                Return ResourceManager.GetString("anular_devolucion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Anular ENTRADA de.
        '''</summary>
        Friend Shared ReadOnly Property anular_entrada() As String
            Get
                Return ResourceManager.GetString("anular_entrada", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Anular EXPEDICIÓN de.
        '''</summary>
        Friend Shared ReadOnly Property anular_expedicion() As String
            Get
                Return ResourceManager.GetString("anular_expedicion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Anular MOVIMIENTO de.
        '''</summary>
        Friend Shared ReadOnly Property anular_movimiento() As String
            Get
                Return ResourceManager.GetString("anular_movimiento", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Primer apellido.
        '''</summary>
        Friend Shared ReadOnly Property apellido1() As String
            Get
                Return ResourceManager.GetString("apellido1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Segundo apellido.
        '''</summary>
        Friend Shared ReadOnly Property apellido2() As String
            Get
                Return ResourceManager.GetString("apellido2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Apellidos.
        '''</summary>
        Friend Shared ReadOnly Property apellidos() As String
            Get
                Return ResourceManager.GetString("apellidos", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a App Run.
        '''</summary>
        Friend Shared ReadOnly Property APP_RUN() As String
            Get
                Return ResourceManager.GetString("APP_RUN", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Avenida.
        '''</summary>
        Friend Shared ReadOnly Property Avenida() As String
            Get
                Return ResourceManager.GetString("Avenida", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Barrio.
        '''</summary>
        Friend Shared ReadOnly Property Barrio() As String
            Get
                Return ResourceManager.GetString("Barrio", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Bases de datos.
        '''</summary>
        Friend Shared ReadOnly Property basesdedatos() As String
            Get
                Return ResourceManager.GetString("basesdedatos", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Bloque.
        '''</summary>
        Friend Shared ReadOnly Property Bloque() As String
            Get
                Return ResourceManager.GetString("Bloque", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Borra el último pago realizado?.
        '''</summary>
        Friend Shared ReadOnly Property borra_ultimo_pago() As String
            Get
                Return ResourceManager.GetString("borra_ultimo_pago", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Punto de venta.
        '''</summary>
        Friend Shared ReadOnly Property btn_punto_de_venta() As String
            Get
                Return ResourceManager.GetString("btn_punto_de_venta", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Almacén.
        '''</summary>
        Friend Shared ReadOnly Property btnAlmacen() As String
            Get
                Return ResourceManager.GetString("btnAlmacen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Artículos.
        '''</summary>
        Friend Shared ReadOnly Property btnArticulos() As String
            Get
                Return ResourceManager.GetString("btnArticulos", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Clientes.
        '''</summary>
        Friend Shared ReadOnly Property btnClientes() As String
            Get
                Return ResourceManager.GetString("btnClientes", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Configuración.
        '''</summary>
        Friend Shared ReadOnly Property btnConfiguracion() As String
            Get
                Return ResourceManager.GetString("btnConfiguracion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Consulta.
        '''</summary>
        Friend Shared ReadOnly Property btnConsulta() As String
            Get
                Return ResourceManager.GetString("btnConsulta", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Entrada.
        '''</summary>
        Friend Shared ReadOnly Property btnEntrada() As String
            Get
                Return ResourceManager.GetString("btnEntrada", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Logística.
        '''</summary>
        Friend Shared ReadOnly Property btnLogistica() As String
            Get
                Return ResourceManager.GetString("btnLogistica", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Movimiento.
        '''</summary>
        Friend Shared ReadOnly Property btnMovimiento() As String
            Get
                Return ResourceManager.GetString("btnMovimiento", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Órdenes
        '''de Trabajo.
        '''</summary>
        Friend Shared ReadOnly Property btnOrdenesdeTrabajo() As String
            Get
                Return ResourceManager.GetString("btnOrdenesdeTrabajo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Regulariza.
        '''</summary>
        Friend Shared ReadOnly Property btnRegulariza() As String
            Get
                Return ResourceManager.GetString("btnRegulariza", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Expedición.
        '''</summary>
        Friend Shared ReadOnly Property btnSalida() As String
            Get
                Return ResourceManager.GetString("btnSalida", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a boton SESION.
        '''</summary>
        Friend Shared ReadOnly Property btnSESION() As String
            Get
                Return ResourceManager.GetString("btnSESION", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Traspasos.
        '''</summary>
        Friend Shared ReadOnly Property btnTraspasos() As String
            Get
                Return ResourceManager.GetString("btnTraspasos", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Búsqueda.
        '''</summary>
        Friend Shared ReadOnly Property busqueda() As String
            Get
                Return ResourceManager.GetString("busqueda", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Calle.
        '''</summary>
        Friend Shared ReadOnly Property Calle() As String
            Get
                Return ResourceManager.GetString("Calle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a ¿Cambiar el perecedero del producto?.
        '''</summary>
        Friend Shared ReadOnly Property cambia_perecedero() As String
            Get
                Return ResourceManager.GetString("cambia_perecedero", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Cambio de cliente.
        '''</summary>
        Friend Shared ReadOnly Property cambio_cliente() As String
            Get
                Return ResourceManager.GetString("cambio_cliente", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a No puede cambiar de cliente si existen precios modificados..
        '''</summary>
        Friend Shared ReadOnly Property cambio_cliente_tarifas() As String
            Get
                Return ResourceManager.GetString("cambio_cliente_tarifas", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Se han producido cambios en la configuracion.
        '''</summary>
        Friend Shared ReadOnly Property cambiosconfiguracion() As String
            Get
                Return ResourceManager.GetString("cambiosconfiguracion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Camino.
        '''</summary>
        Friend Shared ReadOnly Property Camino() As String
            Get
                Return ResourceManager.GetString("Camino", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Cancelar.
        '''</summary>
        Friend Shared ReadOnly Property cancelar() As String
            Get
                Return ResourceManager.GetString("cancelar", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Cancelar el pago.
        '''</summary>
        Friend Shared ReadOnly Property cancelar_pago() As String
            Get
                Return ResourceManager.GetString("cancelar_pago", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Cantidad.
        '''</summary>
        Friend Shared ReadOnly Property cantidad() As String
            Get
                Return ResourceManager.GetString("cantidad", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Cantidad pedida.
        '''</summary>
        Friend Shared ReadOnly Property cantidad_pedida() As String
            Get
                Return ResourceManager.GetString("cantidad_pedida", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Cantidad del pedido.
        '''</summary>
        Friend Shared ReadOnly Property cantidad_pedidos() As String
            Get
                Return ResourceManager.GetString("cantidad_pedidos", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Cantidad pendiente.
        '''</summary>
        Friend Shared ReadOnly Property cantidad_pendiente() As String
            Get
                Return ResourceManager.GetString("cantidad_pendiente", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Cantidad recibida.
        '''</summary>
        Friend Shared ReadOnly Property cantidad_recibida() As String
            Get
                Return ResourceManager.GetString("cantidad_recibida", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Carat.
        '''</summary>
        Friend Shared ReadOnly Property carat() As String
            Get
                Return ResourceManager.GetString("carat", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Carretera.
        '''</summary>
        Friend Shared ReadOnly Property Carretera() As String
            Get
                Return ResourceManager.GetString("Carretera", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Carretera de circunvalación.
        '''</summary>
        Friend Shared ReadOnly Property Carretera_de_circunvalacion() As String
            Get
                Return ResourceManager.GetString("Carretera_de_circunvalacion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Caserio.
        '''</summary>
        Friend Shared ReadOnly Property Caserio() As String
            Get
                Return ResourceManager.GetString("Caserio", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Cerrar.
        '''</summary>
        Friend Shared ReadOnly Property cerrar() As String
            Get
                Return ResourceManager.GetString("cerrar", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Cerra transacción.
        '''</summary>
        Friend Shared ReadOnly Property cerrar_transaccion() As String
            Get
                Return ResourceManager.GetString("cerrar_transaccion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Cerrar transacción de.
        '''</summary>
        Friend Shared ReadOnly Property cerrar_transaccion_de() As String
            Get
                Return ResourceManager.GetString("cerrar_transaccion_de", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Chalet.
        '''</summary>
        Friend Shared ReadOnly Property Chalet() As String
            Get
                Return ResourceManager.GetString("Chalet", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Cambio.
        '''</summary>
        Friend Shared ReadOnly Property change() As String
            Get
                Return ResourceManager.GetString("change", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Ciudad.
        '''</summary>
        Friend Shared ReadOnly Property ciudad() As String
            Get
                Return ResourceManager.GetString("ciudad", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Clave de acceso.
        '''</summary>
        Friend Shared ReadOnly Property clave_de_acceso() As String
            Get
                Return ResourceManager.GetString("clave_de_acceso", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a La clave introducida es incorrecta.
        '''</summary>
        Friend Shared ReadOnly Property clave_incorrecta() As String
            Get
                Return ResourceManager.GetString("clave_incorrecta", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Cliente.
        '''</summary>
        Friend Shared ReadOnly Property cliente() As String
            Get
                Return ResourceManager.GetString("cliente", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a CLIENTE.
        '''</summary>
        Friend Shared ReadOnly Property cliente_mayusculas() As String
            Get
                Return ResourceManager.GetString("cliente_mayusculas", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Clientes.
        '''</summary>
        Friend Shared ReadOnly Property clientes() As String
            Get
                Return ResourceManager.GetString("clientes", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a cnf.RutaCompleta.
        '''</summary>
        Friend Shared ReadOnly Property cnf_RutaCompleta() As String
            Get
                Return ResourceManager.GetString("cnf_RutaCompleta", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Código de artículo.
        '''</summary>
        Friend Shared ReadOnly Property cod_art() As String
            Get
                Return ResourceManager.GetString("cod_art", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Código de barras.
        '''</summary>
        Friend Shared ReadOnly Property codebar() As String
            Get
                Return ResourceManager.GetString("codebar", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Códigos interno del cajón.
        '''</summary>
        Friend Shared ReadOnly Property codigos_cajon() As String
            Get
                Return ResourceManager.GetString("codigos_cajon", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Colonia.
        '''</summary>
        Friend Shared ReadOnly Property Colonia() As String
            Get
                Return ResourceManager.GetString("Colonia", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Stock Completo: devuelve todas las unidades.
        '''</summary>
        Friend Shared ReadOnly Property completo() As String
            Get
                Return ResourceManager.GetString("completo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Comprador predefinido.
        '''</summary>
        Friend Shared ReadOnly Property comppredef() As String
            Get
                Return ResourceManager.GetString("comppredef", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Conexión correcta.
        '''</summary>
        Friend Shared ReadOnly Property conexion_correcta() As String
            Get
                Return ResourceManager.GetString("conexion_correcta", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Error al comprobar la conexión: {0}.
        '''</summary>
        Friend Shared ReadOnly Property conexion_incorrecta() As String
            Get
                Return ResourceManager.GetString("conexion_incorrecta", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Conexión Local.
        '''</summary>
        Friend Shared ReadOnly Property conexionlocal() As String
            Get
                Return ResourceManager.GetString("conexionlocal", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Conexión remota.
        '''</summary>
        Friend Shared ReadOnly Property conexionremota() As String
            Get
                Return ResourceManager.GetString("conexionremota", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a ¿CONFIRMA aprobar movimiento de traspaso?.
        '''</summary>
        Friend Shared ReadOnly Property confirma_aprobar_traspaso_de() As String
            Get
                Return ResourceManager.GetString("confirma_aprobar_traspaso_de", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a ¿CONFIRMA borrar la linea actual?.
        '''</summary>
        Friend Shared ReadOnly Property confirma_borra_linea() As String
            Get
                Return ResourceManager.GetString("confirma_borra_linea", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a ¿CONFIRMA CREACIÓN lote de.
        '''</summary>
        Friend Shared ReadOnly Property confirma_creacion_lote_de() As String
            Get
                Return ResourceManager.GetString("confirma_creacion_lote_de", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a ¿CONFIRMA DENEGAR traspaso de?.
        '''</summary>
        Friend Shared ReadOnly Property confirma_denegar_traspaso_de() As String
            Get
                Return ResourceManager.GetString("confirma_denegar_traspaso_de", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a ¿CONFIRMA devolución de.
        '''</summary>
        Friend Shared ReadOnly Property confirma_devolucion_de() As String
            Get
                Return ResourceManager.GetString("confirma_devolucion_de", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a ¿CONFIRMA eliminar el traspaso de?.
        '''</summary>
        Friend Shared ReadOnly Property confirma_elimina_traspaso_de() As String
            Get
                Return ResourceManager.GetString("confirma_elimina_traspaso_de", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a ¿CONFIRMA entrada de.
        '''</summary>
        Friend Shared ReadOnly Property confirma_entrada_de() As String
            Get
                Return ResourceManager.GetString("confirma_entrada_de", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a ¿Regularizar el {0} código ean?.
        '''</summary>
        Friend Shared ReadOnly Property confirma_entrada_de_multiplier() As String
            Get
                Return ResourceManager.GetString("confirma_entrada_de_multiplier", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a ¿CONFIRMA expedición de.
        '''</summary>
        Friend Shared ReadOnly Property confirma_expedicion_de() As String
            Get
                Return ResourceManager.GetString("confirma_expedicion_de", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a ¿CONFIRMA modificación sin regeneración del límite global?.
        '''</summary>
        Friend Shared ReadOnly Property confirma_modificar_BD() As String
            Get
                Return ResourceManager.GetString("confirma_modificar_BD", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a ¿CONFIRMA movimiento de.
        '''</summary>
        Friend Shared ReadOnly Property confirma_movimiento_de() As String
            Get
                Return ResourceManager.GetString("confirma_movimiento_de", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a ¿CONFIRMA nuevo ean?.
        '''</summary>
        Friend Shared ReadOnly Property confirma_nuevo_ean() As String
            Get
                Return ResourceManager.GetString("confirma_nuevo_ean", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a ¿CONFIRMA nuevo peso?.
        '''</summary>
        Friend Shared ReadOnly Property confirma_nuevo_peso() As String
            Get
                Return ResourceManager.GetString("confirma_nuevo_peso", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a ¿CONFIRMA petición de traspaso de?.
        '''</summary>
        Friend Shared ReadOnly Property confirma_peticion_traspaso_de() As String
            Get
                Return ResourceManager.GetString("confirma_peticion_traspaso_de", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a ¿CONFIRMA regularización de.
        '''</summary>
        Friend Shared ReadOnly Property confirma_regularizacion_de() As String
            Get
                Return ResourceManager.GetString("confirma_regularizacion_de", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a ¿Llevar a cabo servido automático?.
        '''</summary>
        Friend Shared ReadOnly Property confirma_servir_autom() As String
            Get
                Return ResourceManager.GetString("confirma_servir_autom", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a ¿CONFIRMA servido automático de picking?.
        '''</summary>
        Friend Shared ReadOnly Property confirma_servir_autom_picking() As String
            Get
                Return ResourceManager.GetString("confirma_servir_autom_picking", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a ¿CONFIRMA traspaso de.
        '''</summary>
        Friend Shared ReadOnly Property confirma_traspaso_de() As String
            Get
                Return ResourceManager.GetString("confirma_traspaso_de", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Confirmar.
        '''</summary>
        Friend Shared ReadOnly Property confirmar() As String
            Get
                Return ResourceManager.GetString("confirmar", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Consumo preferente.
        '''</summary>
        Friend Shared ReadOnly Property consumo_preferente() As String
            Get
                Return ResourceManager.GetString("consumo_preferente", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Contraer.
        '''</summary>
        Friend Shared ReadOnly Property contraer() As String
            Get
                Return ResourceManager.GetString("contraer", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Contraseña.
        '''</summary>
        Friend Shared ReadOnly Property contraseña() As String
            Get
                Return ResourceManager.GetString("contraseña", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Código postal.
        '''</summary>
        Friend Shared ReadOnly Property cp() As String
            Get
                Return ResourceManager.GetString("cp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Cuesta.
        '''</summary>
        Friend Shared ReadOnly Property Cuesta() As String
            Get
                Return ResourceManager.GetString("Cuesta", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Customer.
        '''</summary>
        Friend Shared ReadOnly Property customer() As String
            Get
                Return ResourceManager.GetString("customer", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Debe ser multiplo de {0}.
        '''</summary>
        Friend Shared ReadOnly Property debe_ser_multiplo_de() As String
            Get
                Return ResourceManager.GetString("debe_ser_multiplo_de", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Descripción.
        '''</summary>
        Friend Shared ReadOnly Property descripcion() As String
            Get
                Return ResourceManager.GetString("descripcion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Descuento.
        '''</summary>
        Friend Shared ReadOnly Property descuento() As String
            Get
                Return ResourceManager.GetString("descuento", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Desea borrar el numero de serie?.
        '''</summary>
        Friend Shared ReadOnly Property desea_borrar_ns() As String
            Get
                Return ResourceManager.GetString("desea_borrar_ns", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a ¿Desea borrar el ticket?.
        '''</summary>
        Friend Shared ReadOnly Property desea_borrar_ticket() As String
            Get
                Return ResourceManager.GetString("desea_borrar_ticket", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a ¿Desea eliminar el registro?.
        '''</summary>
        Friend Shared ReadOnly Property desea_eliminar_el_registro() As String
            Get
                Return ResourceManager.GetString("desea_eliminar_el_registro", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Deshacer.
        '''</summary>
        Friend Shared ReadOnly Property deshacer() As String
            Get
                Return ResourceManager.GetString("deshacer", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Destino envío.
        '''</summary>
        Friend Shared ReadOnly Property destino_envio() As String
            Get
                Return ResourceManager.GetString("destino_envio", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Devución.
        '''</summary>
        Friend Shared ReadOnly Property devolucion() As String
            Get
                Return ResourceManager.GetString("devolucion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Devolución de compra.
        '''</summary>
        Friend Shared ReadOnly Property devolucion_compra() As String
            Get
                Return ResourceManager.GetString("devolucion_compra", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Devolución de venta.
        '''</summary>
        Friend Shared ReadOnly Property devolucion_venta() As String
            Get
                Return ResourceManager.GetString("devolucion_venta", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Dev. Compra.
        '''</summary>
        Friend Shared ReadOnly Property devolucioncompra() As String
            Get
                Return ResourceManager.GetString("devolucioncompra", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Dev. Venta.
        '''</summary>
        Friend Shared ReadOnly Property devolucionventa() As String
            Get
                Return ResourceManager.GetString("devolucionventa", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Distribuidor.
        '''</summary>
        Friend Shared ReadOnly Property distribuidor() As String
            Get
                Return ResourceManager.GetString("distribuidor", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a EAN.
        '''</summary>
        Friend Shared ReadOnly Property ean() As String
            Get
                Return ResourceManager.GetString("ean", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Edificio.
        '''</summary>
        Friend Shared ReadOnly Property Edificio() As String
            Get
                Return ResourceManager.GetString("Edificio", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Efectivo.
        '''</summary>
        Friend Shared ReadOnly Property efectivo() As String
            Get
                Return ResourceManager.GetString("efectivo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Eliminar.
        '''</summary>
        Friend Shared ReadOnly Property eliminar() As String
            Get
                Return ResourceManager.GetString("eliminar", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Email.
        '''</summary>
        Friend Shared ReadOnly Property email() As String
            Get
                Return ResourceManager.GetString("email", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Email incorrecto. Favor de revisar.
        '''</summary>
        Friend Shared ReadOnly Property email_incorrecto() As String
            Get
                Return ResourceManager.GetString("email_incorrecto", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Empleado.
        '''</summary>
        Friend Shared ReadOnly Property empleado() As String
            Get
                Return ResourceManager.GetString("empleado", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Entorno.
        '''</summary>
        Friend Shared ReadOnly Property entorno() As String
            Get
                Return ResourceManager.GetString("entorno", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Entrada.
        '''</summary>
        Friend Shared ReadOnly Property entrada() As String
            Get
                Return ResourceManager.GetString("entrada", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Traspaso de entrada.
        '''</summary>
        Friend Shared ReadOnly Property entrada_traspaso() As String
            Get
                Return ResourceManager.GetString("entrada_traspaso", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Entrega.
        '''</summary>
        Friend Shared ReadOnly Property entrega() As String
            Get
                Return ResourceManager.GetString("entrega", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Escalera.
        '''</summary>
        Friend Shared ReadOnly Property escalera() As String
            Get
                Return ResourceManager.GetString("escalera", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Estado.
        '''</summary>
        Friend Shared ReadOnly Property estado() As String
            Get
                Return ResourceManager.GetString("estado", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Estado de la petición del traspaso.
        '''</summary>
        Friend Shared ReadOnly Property estado_peticion_traspaso() As String
            Get
                Return ResourceManager.GetString("estado_peticion_traspaso", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Estado del traspaso.
        '''</summary>
        Friend Shared ReadOnly Property estado_traspaso() As String
            Get
                Return ResourceManager.GetString("estado_traspaso", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Expandir.
        '''</summary>
        Friend Shared ReadOnly Property expandir() As String
            Get
                Return ResourceManager.GetString("expandir", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Expedición.
        '''</summary>
        Friend Shared ReadOnly Property expedicion() As String
            Get
                Return ResourceManager.GetString("expedicion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Expedición de Venta.
        '''</summary>
        Friend Shared ReadOnly Property expedition() As String
            Get
                Return ResourceManager.GetString("expedition", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Export parcial.
        '''</summary>
        Friend Shared ReadOnly Property export_parcial() As String
            Get
                Return ResourceManager.GetString("export_parcial", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Extranjero.
        '''</summary>
        Friend Shared ReadOnly Property Extranjero() As String
            Get
                Return ResourceManager.GetString("Extranjero", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Debe introducir el primer apellido.
        '''</summary>
        Friend Shared ReadOnly Property falta_apellido1() As String
            Get
                Return ResourceManager.GetString("falta_apellido1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Debe seleccionar la ciudad.
        '''</summary>
        Friend Shared ReadOnly Property falta_ciudad() As String
            Get
                Return ResourceManager.GetString("falta_ciudad", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Configuración incompleta, falta la configuración.
        '''</summary>
        Friend Shared ReadOnly Property falta_configuracion() As String
            Get
                Return ResourceManager.GetString("falta_configuracion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Debe introducir el código postal.
        '''</summary>
        Friend Shared ReadOnly Property falta_cp() As String
            Get
                Return ResourceManager.GetString("falta_cp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Debe introducir el nombre.
        '''</summary>
        Friend Shared ReadOnly Property falta_nombre() As String
            Get
                Return ResourceManager.GetString("falta_nombre", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Debe seleccionar el país.
        '''</summary>
        Friend Shared ReadOnly Property falta_pais() As String
            Get
                Return ResourceManager.GetString("falta_pais", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Debe seleccionar la provincia.
        '''</summary>
        Friend Shared ReadOnly Property falta_provincia() As String
            Get
                Return ResourceManager.GetString("falta_provincia", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Debe introducir un tipo de identificación fiscal de los existentes en el sistema..
        '''</summary>
        Friend Shared ReadOnly Property falta_tipo_IF() As String
            Get
                Return ResourceManager.GetString("falta_tipo_IF", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Debe seleccionar el tipo de residencia.
        '''</summary>
        Friend Shared ReadOnly Property falta_tiporesidencia() As String
            Get
                Return ResourceManager.GetString("falta_tiporesidencia", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Fax.
        '''</summary>
        Friend Shared ReadOnly Property fax() As String
            Get
                Return ResourceManager.GetString("fax", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Fecha.
        '''</summary>
        Friend Shared ReadOnly Property fecha() As String
            Get
                Return ResourceManager.GetString("fecha", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Fecha caducidad.
        '''</summary>
        Friend Shared ReadOnly Property fecha_caducidad() As String
            Get
                Return ResourceManager.GetString("fecha_caducidad", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Fecha de envio.
        '''</summary>
        Friend Shared ReadOnly Property fecha_envio() As String
            Get
                Return ResourceManager.GetString("fecha_envio", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Fecha de recepcion.
        '''</summary>
        Friend Shared ReadOnly Property fecha_recepcion() As String
            Get
                Return ResourceManager.GetString("fecha_recepcion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Filtra imagen...
        '''</summary>
        Friend Shared ReadOnly Property filtra() As String
            Get
                Return ResourceManager.GetString("filtra", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Forma de pago.
        '''</summary>
        Friend Shared ReadOnly Property forma_de_pago() As String
            Get
                Return ResourceManager.GetString("forma_de_pago", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Fuente del ticket (píxeles).
        '''</summary>
        Friend Shared ReadOnly Property fuente_tiquet() As String
            Get
                Return ResourceManager.GetString("fuente_tiquet", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Glorieta.
        '''</summary>
        Friend Shared ReadOnly Property Glorieta() As String
            Get
                Return ResourceManager.GetString("Glorieta", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Gram.
        '''</summary>
        Friend Shared ReadOnly Property gram() As String
            Get
                Return ResourceManager.GetString("gram", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Grupo.
        '''</summary>
        Friend Shared ReadOnly Property Grupo() As String
            Get
                Return ResourceManager.GetString("Grupo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Guardar.
        '''</summary>
        Friend Shared ReadOnly Property guardar() As String
            Get
                Return ResourceManager.GetString("guardar", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Guardar cambios.
        '''</summary>
        Friend Shared ReadOnly Property guardar_cambios() As String
            Get
                Return ResourceManager.GetString("guardar_cambios", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Height.
        '''</summary>
        Friend Shared ReadOnly Property height() As String
            Get
                Return ResourceManager.GetString("height", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Identificación Fiscal.
        '''</summary>
        Friend Shared ReadOnly Property identificacion_fiscal() As String
            Get
                Return ResourceManager.GetString("identificacion_fiscal", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Idioma.
        '''</summary>
        Friend Shared ReadOnly Property idioma() As String
            Get
                Return ResourceManager.GetString("idioma", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Importe.
        '''</summary>
        Friend Shared ReadOnly Property importe() As String
            Get
                Return ResourceManager.GetString("importe", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Impresora de etiquetas.
        '''</summary>
        Friend Shared ReadOnly Property impresora_etiquetas() As String
            Get
                Return ResourceManager.GetString("impresora_etiquetas", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Impresora de tickets.
        '''</summary>
        Friend Shared ReadOnly Property impresora_tiquet() As String
            Get
                Return ResourceManager.GetString("impresora_tiquet", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Imprimir? (se imprimirán {0} tickets de un máximo de {1} caracteres).
        '''</summary>
        Friend Shared ReadOnly Property imprimir_tiquet() As String
            Get
                Return ResourceManager.GetString("imprimir_tiquet", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Informacion ADICIONAL.
        '''</summary>
        Friend Shared ReadOnly Property informacion_adicional() As String
            Get
                Return ResourceManager.GetString("informacion_adicional", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Nº series / unidades.
        '''</summary>
        Friend Shared ReadOnly Property informe_ns_unidades() As String
            Get
                Return ResourceManager.GetString("informe_ns_unidades", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Interno.
        '''</summary>
        Friend Shared ReadOnly Property internal() As String
            Get
                Return ResourceManager.GetString("internal", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Introduce código de barras (pulsa INTRO en cada código de barras).
        '''</summary>
        Friend Shared ReadOnly Property introduce_ean() As String
            Get
                Return ResourceManager.GetString("introduce_ean", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Inventory loss.
        '''</summary>
        Friend Shared ReadOnly Property inventory_loss() As String
            Get
                Return ResourceManager.GetString("inventory_loss", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Kilogram.
        '''</summary>
        Friend Shared ReadOnly Property kilogram() As String
            Get
                Return ResourceManager.GetString("kilogram", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Length.
        '''</summary>
        Friend Shared ReadOnly Property length() As String
            Get
                Return ResourceManager.GetString("length", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Logística.
        '''</summary>
        Friend Shared ReadOnly Property logistica() As String
            Get
                Return ResourceManager.GetString("logistica", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Lote.
        '''</summary>
        Friend Shared ReadOnly Property lote() As String
            Get
                Return ResourceManager.GetString("lote", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Lote del proveedor.
        '''</summary>
        Friend Shared ReadOnly Property lote_proveedor() As String
            Get
                Return ResourceManager.GetString("lote_proveedor", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Lote proveedor.
        '''</summary>
        Friend Shared ReadOnly Property loteproveedor() As String
            Get
                Return ResourceManager.GetString("loteproveedor", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Lugar.
        '''</summary>
        Friend Shared ReadOnly Property Lugar() As String
            Get
                Return ResourceManager.GetString("Lugar", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Manzana.
        '''</summary>
        Friend Shared ReadOnly Property Manzana() As String
            Get
                Return ResourceManager.GetString("Manzana", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Marca.
        '''</summary>
        Friend Shared ReadOnly Property marca() As String
            Get
                Return ResourceManager.GetString("marca", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Margen.
        '''</summary>
        Friend Shared ReadOnly Property margen() As String
            Get
                Return ResourceManager.GetString("margen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Medida.
        '''</summary>
        Friend Shared ReadOnly Property medida() As String
            Get
                Return ResourceManager.GetString("medida", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Med..
        '''</summary>
        Friend Shared ReadOnly Property medida_abrev() As String
            Get
                Return ResourceManager.GetString("medida_abrev", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Medida predefinida.
        '''</summary>
        Friend Shared ReadOnly Property medida_defecto() As String
            Get
                Return ResourceManager.GetString("medida_defecto", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Mercado.
        '''</summary>
        Friend Shared ReadOnly Property Mercado() As String
            Get
                Return ResourceManager.GetString("Mercado", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Milligram.
        '''</summary>
        Friend Shared ReadOnly Property milligram() As String
            Get
                Return ResourceManager.GetString("milligram", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Mobile Customer.
        '''</summary>
        Friend Shared ReadOnly Property mobile_customer() As String
            Get
                Return ResourceManager.GetString("mobile_customer", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Movil.
        '''</summary>
        Friend Shared ReadOnly Property movil() As String
            Get
                Return ResourceManager.GetString("movil", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Movimiento.
        '''</summary>
        Friend Shared ReadOnly Property movimiento() As String
            Get
                Return ResourceManager.GetString("movimiento", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Municipio.
        '''</summary>
        Friend Shared ReadOnly Property Municipio() As String
            Get
                Return ResourceManager.GetString("Municipio", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Ninguno.
        '''</summary>
        Friend Shared ReadOnly Property ninguno() As String
            Get
                Return ResourceManager.GetString("ninguno", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a No.
        '''</summary>
        Friend Shared ReadOnly Property no() As String
            Get
                Return ResourceManager.GetString("no", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a No caduca.
        '''</summary>
        Friend Shared ReadOnly Property no_caduca() As String
            Get
                Return ResourceManager.GetString("no_caduca", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a No dispone de permisos.
        '''</summary>
        Friend Shared ReadOnly Property no_dispone_permisos() As String
            Get
                Return ResourceManager.GetString("no_dispone_permisos", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a No es posible .
        '''</summary>
        Friend Shared ReadOnly Property no_posible() As String
            Get
                Return ResourceManager.GetString("no_posible", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Ha superado el número máximo de tickets abiertos ({0}). Siga trabajando con su ticket actual o bien cambie el numero máximo de tickets abiertos en la configuracion..
        '''</summary>
        Friend Shared ReadOnly Property no_puede_abrir_mas_tickets() As String
            Get
                Return ResourceManager.GetString("no_puede_abrir_mas_tickets", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a No puede introducir mas unidades del pedido..
        '''</summary>
        Friend Shared ReadOnly Property no_puede_introducir_unidades_indicadas() As String
            Get
                Return ResourceManager.GetString("no_puede_introducir_unidades_indicadas", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Nombre.
        '''</summary>
        Friend Shared ReadOnly Property nombre() As String
            Get
                Return ResourceManager.GetString("nombre", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Nombre comercial.
        '''</summary>
        Friend Shared ReadOnly Property nombre_comercial() As String
            Get
                Return ResourceManager.GetString("nombre_comercial", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Stock Normal: Devuelve sólo el stock disponible de lotes no perecederos y en estanterías de Tipo PICKING.
        '''</summary>
        Friend Shared ReadOnly Property normal() As String
            Get
                Return ResourceManager.GetString("normal", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Notas.
        '''</summary>
        Friend Shared ReadOnly Property notas() As String
            Get
                Return ResourceManager.GetString("notas", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a El número de serie ya está en stock.
        '''</summary>
        Friend Shared ReadOnly Property ns_existe() As String
            Get
                Return ResourceManager.GetString("ns_existe", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a NUEVO.
        '''</summary>
        Friend Shared ReadOnly Property nuevo() As String
            Get
                Return ResourceManager.GetString("nuevo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Nuevo lote.
        '''</summary>
        Friend Shared ReadOnly Property nuevo_lote() As String
            Get
                Return ResourceManager.GetString("nuevo_lote", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a NuevoRecibido.
        '''</summary>
        Friend Shared ReadOnly Property nuevorecibido() As String
            Get
                Return ResourceManager.GetString("nuevorecibido", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Número de caracteres en el ticket.
        '''</summary>
        Friend Shared ReadOnly Property num_char_ticket() As String
            Get
                Return ResourceManager.GetString("num_char_ticket", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Número de lineas.
        '''</summary>
        Friend Shared ReadOnly Property num_lineas() As String
            Get
                Return ResourceManager.GetString("num_lineas", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Número de operaciones.
        '''</summary>
        Friend Shared ReadOnly Property num_operaciones() As String
            Get
                Return ResourceManager.GetString("num_operaciones", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Número de serie.
        '''</summary>
        Friend Shared ReadOnly Property num_serie() As String
            Get
                Return ResourceManager.GetString("num_serie", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Nº serie/lote.
        '''</summary>
        Friend Shared ReadOnly Property num_sn() As String
            Get
                Return ResourceManager.GetString("num_sn", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Número.
        '''</summary>
        Friend Shared ReadOnly Property numero() As String
            Get
                Return ResourceManager.GetString("numero", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Número final.
        '''</summary>
        Friend Shared ReadOnly Property numero_final() As String
            Get
                Return ResourceManager.GetString("numero_final", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a El número de identificación fiscal no es correcto.
        '''</summary>
        Friend Shared ReadOnly Property numero_identificacion_no_valido() As String
            Get
                Return ResourceManager.GetString("numero_identificacion_no_valido", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Número inicial.
        '''</summary>
        Friend Shared ReadOnly Property numero_inicial() As String
            Get
                Return ResourceManager.GetString("numero_inicial", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Operación de deshacer.
        '''</summary>
        Friend Shared ReadOnly Property operacion_deshacer() As String
            Get
                Return ResourceManager.GetString("operacion_deshacer", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Orden.
        '''</summary>
        Friend Shared ReadOnly Property orden() As String
            Get
                Return ResourceManager.GetString("orden", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Ounce.
        '''</summary>
        Friend Shared ReadOnly Property ounce() As String
            Get
                Return ResourceManager.GetString("ounce", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Pack.
        '''</summary>
        Friend Shared ReadOnly Property pack() As String
            Get
                Return ResourceManager.GetString("pack", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Pago pendiente.
        '''</summary>
        Friend Shared ReadOnly Property pago_pendiente() As String
            Get
                Return ResourceManager.GetString("pago_pendiente", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a País.
        '''</summary>
        Friend Shared ReadOnly Property pais() As String
            Get
                Return ResourceManager.GetString("pais", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Parcial.
        '''</summary>
        Friend Shared ReadOnly Property parcial() As String
            Get
                Return ResourceManager.GetString("parcial", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Parque.
        '''</summary>
        Friend Shared ReadOnly Property Parque() As String
            Get
                Return ResourceManager.GetString("Parque", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Pasaje.
        '''</summary>
        Friend Shared ReadOnly Property Pasaje() As String
            Get
                Return ResourceManager.GetString("Pasaje", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Paseo.
        '''</summary>
        Friend Shared ReadOnly Property Paseo() As String
            Get
                Return ResourceManager.GetString("Paseo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Pendiente.
        '''</summary>
        Friend Shared ReadOnly Property pendiente() As String
            Get
                Return ResourceManager.GetString("pendiente", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Persona física.
        '''</summary>
        Friend Shared ReadOnly Property persona_fisica() As String
            Get
                Return ResourceManager.GetString("persona_fisica", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Persona física / jurídica.
        '''</summary>
        Friend Shared ReadOnly Property persona_fisica_juridica() As String
            Get
                Return ResourceManager.GetString("persona_fisica_juridica", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Persona juridica.
        '''</summary>
        Friend Shared ReadOnly Property persona_juridica() As String
            Get
                Return ResourceManager.GetString("persona_juridica", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Peso.
        '''</summary>
        Friend Shared ReadOnly Property peso() As String
            Get
                Return ResourceManager.GetString("peso", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Petición traspaso.
        '''</summary>
        Friend Shared ReadOnly Property peticion_traspaso() As String
            Get
                Return ResourceManager.GetString("peticion_traspaso", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Piso.
        '''</summary>
        Friend Shared ReadOnly Property piso() As String
            Get
                Return ResourceManager.GetString("piso", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Plaza.
        '''</summary>
        Friend Shared ReadOnly Property Plaza() As String
            Get
                Return ResourceManager.GetString("Plaza", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Poblado.
        '''</summary>
        Friend Shared ReadOnly Property Poblado() As String
            Get
                Return ResourceManager.GetString("Poblado", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Poligono.
        '''</summary>
        Friend Shared ReadOnly Property Poligono() As String
            Get
                Return ResourceManager.GetString("Poligono", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Pound.
        '''</summary>
        Friend Shared ReadOnly Property pound() As String
            Get
                Return ResourceManager.GetString("pound", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Precio.
        '''</summary>
        Friend Shared ReadOnly Property precio() As String
            Get
                Return ResourceManager.GetString("precio", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Precio tarifa.
        '''</summary>
        Friend Shared ReadOnly Property precio_tarifa() As String
            Get
                Return ResourceManager.GetString("precio_tarifa", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Proceso cancelado.
        '''</summary>
        Friend Shared ReadOnly Property proceso_cancelado() As String
            Get
                Return ResourceManager.GetString("proceso_cancelado", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Producción.
        '''</summary>
        Friend Shared ReadOnly Property production() As String
            Get
                Return ResourceManager.GetString("production", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Producto.
        '''</summary>
        Friend Shared ReadOnly Property producto() As String
            Get
                Return ResourceManager.GetString("producto", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Producto no encontrado.
        '''</summary>
        Friend Shared ReadOnly Property producto_no_encontrado() As String
            Get
                Return ResourceManager.GetString("producto_no_encontrado", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a El articulo TIENE NÚMERO DE SERIE.Desea usarlo return?.
        '''</summary>
        Friend Shared ReadOnly Property producto_serializable_desea() As String
            Get
                Return ResourceManager.GetString("producto_serializable_desea", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a El programa se cerrará, tiene que volver a iniciar sesión.
        '''</summary>
        Friend Shared ReadOnly Property programa_se_cerrara() As String
            Get
                Return ResourceManager.GetString("programa_se_cerrara", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Prolongación.
        '''</summary>
        Friend Shared ReadOnly Property Prolongacion() As String
            Get
                Return ResourceManager.GetString("Prolongacion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Proveedor.
        '''</summary>
        Friend Shared ReadOnly Property proveedor() As String
            Get
                Return ResourceManager.GetString("proveedor", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Proveedor.
        '''</summary>
        Friend Shared ReadOnly Property proveedores() As String
            Get
                Return ResourceManager.GetString("proveedores", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Provincia.
        '''</summary>
        Friend Shared ReadOnly Property provincia() As String
            Get
                Return ResourceManager.GetString("provincia", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Prueba.
        '''</summary>
        Friend Shared ReadOnly Property prueba() As String
            Get
                Return ResourceManager.GetString("prueba", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Prueba conexión Servidor Local.
        '''</summary>
        Friend Shared ReadOnly Property pruebaconexionSL() As String
            Get
                Return ResourceManager.GetString("pruebaconexionSL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Prueba conexión Servidor Remoto.
        '''</summary>
        Friend Shared ReadOnly Property pruebaconexionSR() As String
            Get
                Return ResourceManager.GetString("pruebaconexionSR", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Puerta.
        '''</summary>
        Friend Shared ReadOnly Property puerta() As String
            Get
                Return ResourceManager.GetString("puerta", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Punto de venta.
        '''</summary>
        Friend Shared ReadOnly Property punto_de_venta() As String
            Get
                Return ResourceManager.GetString("punto_de_venta", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a PVP.
        '''</summary>
        Friend Shared ReadOnly Property pvp() As String
            Get
                Return ResourceManager.GetString("pvp", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Quitar cliente.
        '''</summary>
        Friend Shared ReadOnly Property quitar_cliente() As String
            Get
                Return ResourceManager.GetString("quitar_cliente", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Rambla.
        '''</summary>
        Friend Shared ReadOnly Property Rambla() As String
            Get
                Return ResourceManager.GetString("Rambla", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Razón Social.
        '''</summary>
        Friend Shared ReadOnly Property razon_social() As String
            Get
                Return ResourceManager.GetString("razon_social", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Recargo de equivalencia.
        '''</summary>
        Friend Shared ReadOnly Property recargo_equivalencia() As String
            Get
                Return ResourceManager.GetString("recargo_equivalencia", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Recibido.
        '''</summary>
        Friend Shared ReadOnly Property receive() As String
            Get
                Return ResourceManager.GetString("receive", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Recepción.
        '''</summary>
        Friend Shared ReadOnly Property recepcion() As String
            Get
                Return ResourceManager.GetString("recepcion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Recepcion.
        '''</summary>
        Friend Shared ReadOnly Property reception() As String
            Get
                Return ResourceManager.GetString("reception", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Rechazada.
        '''</summary>
        Friend Shared ReadOnly Property rechazada() As String
            Get
                Return ResourceManager.GetString("rechazada", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Referencia.
        '''</summary>
        Friend Shared ReadOnly Property referencia() As String
            Get
                Return ResourceManager.GetString("referencia", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Registro eliminado.
        '''</summary>
        Friend Shared ReadOnly Property registro_eliminado() As String
            Get
                Return ResourceManager.GetString("registro_eliminado", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Registros por página.
        '''</summary>
        Friend Shared ReadOnly Property registrosporpagina() As String
            Get
                Return ResourceManager.GetString("registrosporpagina", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Numero de registros por pagina.
        '''</summary>
        Friend Shared ReadOnly Property registrosporpagina2() As String
            Get
                Return ResourceManager.GetString("registrosporpagina2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Regularización.
        '''</summary>
        Friend Shared ReadOnly Property regularizacion() As String
            Get
                Return ResourceManager.GetString("regularizacion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Request Stock.
        '''</summary>
        Friend Shared ReadOnly Property request_stock() As String
            Get
                Return ResourceManager.GetString("request_stock", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Residente.
        '''</summary>
        Friend Shared ReadOnly Property Residente() As String
            Get
                Return ResourceManager.GetString("Residente", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Residente Unión.
        '''</summary>
        Friend Shared ReadOnly Property Residente_Union() As String
            Get
                Return ResourceManager.GetString("Residente_Union", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Revise la cantidad a servir.
        '''</summary>
        Friend Shared ReadOnly Property revise_cantidad() As String
            Get
                Return ResourceManager.GetString("revise_cantidad", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Salida.
        '''</summary>
        Friend Shared ReadOnly Property salida() As String
            Get
                Return ResourceManager.GetString("salida", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Traspaso de salida.
        '''</summary>
        Friend Shared ReadOnly Property salida_traspaso() As String
            Get
                Return ResourceManager.GetString("salida_traspaso", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Seguro.
        '''</summary>
        Friend Shared ReadOnly Property seguro() As String
            Get
                Return ResourceManager.GetString("seguro", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Selecciona fecha de envío.
        '''</summary>
        Friend Shared ReadOnly Property sel_fecha_envio() As String
            Get
                Return ResourceManager.GetString("sel_fecha_envio", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Selecciona un almacen.
        '''</summary>
        Friend Shared ReadOnly Property selec_almacen() As String
            Get
                Return ResourceManager.GetString("selec_almacen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Selecciona una Devolucion de compra de la que hara entrada.
        '''</summary>
        Friend Shared ReadOnly Property selec_devolcompra() As String
            Get
                Return ResourceManager.GetString("selec_devolcompra", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Selecciona una Devolucion de venta de la que hara entrada.
        '''</summary>
        Friend Shared ReadOnly Property selec_devolventa() As String
            Get
                Return ResourceManager.GetString("selec_devolventa", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Selecciona una entrada de la que hara INVENTARIO.
        '''</summary>
        Friend Shared ReadOnly Property selec_entrada() As String
            Get
                Return ResourceManager.GetString("selec_entrada", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Selecciona una Entrada de la que hara devolucion.
        '''</summary>
        Friend Shared ReadOnly Property selec_entrada_normal() As String
            Get
                Return ResourceManager.GetString("selec_entrada_normal", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Selecciona un traspaso para su entrada en el almacén.
        '''</summary>
        Friend Shared ReadOnly Property selec_entrada_transfer() As String
            Get
                Return ResourceManager.GetString("selec_entrada_transfer", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Selecciona el modo en que accedera al programa.
        '''</summary>
        Friend Shared ReadOnly Property selec_modo_programa() As String
            Get
                Return ResourceManager.GetString("selec_modo_programa", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Selecciona un pedido.
        '''</summary>
        Friend Shared ReadOnly Property selec_pedido() As String
            Get
                Return ResourceManager.GetString("selec_pedido", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Selecciona un pedido de compra a servir.
        '''</summary>
        Friend Shared ReadOnly Property selec_pedidocompra() As String
            Get
                Return ResourceManager.GetString("selec_pedidocompra", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Selecciona un pedido de venta a servir.
        '''</summary>
        Friend Shared ReadOnly Property selec_pedidoventa() As String
            Get
                Return ResourceManager.GetString("selec_pedidoventa", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Selecciona un producto.
        '''</summary>
        Friend Shared ReadOnly Property selec_producto() As String
            Get
                Return ResourceManager.GetString("selec_producto", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Selecciona una salida para servir.
        '''</summary>
        Friend Shared ReadOnly Property selec_salida() As String
            Get
                Return ResourceManager.GetString("selec_salida", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Selecciona una Salida de la que hara devolucion.
        '''</summary>
        Friend Shared ReadOnly Property selec_salida_normal() As String
            Get
                Return ResourceManager.GetString("selec_salida_normal", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Selecciona un traspaso para su salida del almacén.
        '''</summary>
        Friend Shared ReadOnly Property selec_salida_transfer() As String
            Get
                Return ResourceManager.GetString("selec_salida_transfer", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Selecciona solicitudes emitidas.
        '''</summary>
        Friend Shared ReadOnly Property selec_solicitudes_emitidas() As String
            Get
                Return ResourceManager.GetString("selec_solicitudes_emitidas", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Selecciona solicitudes recibidas.
        '''</summary>
        Friend Shared ReadOnly Property selec_solicitudes_recibidas() As String
            Get
                Return ResourceManager.GetString("selec_solicitudes_recibidas", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Selecciona un TPV.
        '''</summary>
        Friend Shared ReadOnly Property selec_tpv() As String
            Get
                Return ResourceManager.GetString("selec_tpv", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Selecciona un traspaso.
        '''</summary>
        Friend Shared ReadOnly Property selec_traspaso() As String
            Get
                Return ResourceManager.GetString("selec_traspaso", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Selección de artículo.
        '''</summary>
        Friend Shared ReadOnly Property seleccion_articulo() As String
            Get
                Return ResourceManager.GetString("seleccion_articulo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Selección del cliente.
        '''</summary>
        Friend Shared ReadOnly Property seleccion_cliente() As String
            Get
                Return ResourceManager.GetString("seleccion_cliente", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Selección lote/nº serie.
        '''</summary>
        Friend Shared ReadOnly Property seleccion_lote_ns() As String
            Get
                Return ResourceManager.GetString("seleccion_lote_ns", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Selección nº de serie.
        '''</summary>
        Friend Shared ReadOnly Property seleccion_ns() As String
            Get
                Return ResourceManager.GetString("seleccion_ns", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Selecciona una opcion.
        '''</summary>
        Friend Shared ReadOnly Property selecciona_una_opcion() As String
            Get
                Return ResourceManager.GetString("selecciona_una_opcion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Seleccionados.
        '''</summary>
        Friend Shared ReadOnly Property seleccionados() As String
            Get
                Return ResourceManager.GetString("seleccionados", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Seleccionar.
        '''</summary>
        Friend Shared ReadOnly Property seleccionar() As String
            Get
                Return ResourceManager.GetString("seleccionar", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Sesión no iniciada. Debe iniciar sesión para entrar en el sistema.
        '''</summary>
        Friend Shared ReadOnly Property sesionnoiniciada() As String
            Get
                Return ResourceManager.GetString("sesionnoiniciada", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Si.
        '''</summary>
        Friend Shared ReadOnly Property si() As String
            Get
                Return ResourceManager.GetString("si", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a S/N.
        '''</summary>
        Friend Shared ReadOnly Property sn() As String
            Get
                Return ResourceManager.GetString("sn", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Solicitud.
        '''</summary>
        Friend Shared ReadOnly Property solicitud() As String
            Get
                Return ResourceManager.GetString("solicitud", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Stock.
        '''</summary>
        Friend Shared ReadOnly Property stock() As String
            Get
                Return ResourceManager.GetString("stock", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Stock disponible.
        '''</summary>
        Friend Shared ReadOnly Property stock_disponible() As String
            Get
                Return ResourceManager.GetString("stock_disponible", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Stock pendiente.
        '''</summary>
        Friend Shared ReadOnly Property stock_pending() As String
            Get
                Return ResourceManager.GetString("stock_pending", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Stock por lote.
        '''</summary>
        Friend Shared ReadOnly Property stock_por_lote() As String
            Get
                Return ResourceManager.GetString("stock_por_lote", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Stock uds/}kg.
        '''</summary>
        Friend Shared ReadOnly Property stock_unidades() As String
            Get
                Return ResourceManager.GetString("stock_unidades", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Se ha producido el siguiente error.
        '''</summary>
        Friend Shared ReadOnly Property strError() As String
            Get
                Return ResourceManager.GetString("strError", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Supplier.
        '''</summary>
        Friend Shared ReadOnly Property supplier() As String
            Get
                Return ResourceManager.GetString("supplier", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Tarifa.
        '''</summary>
        Friend Shared ReadOnly Property tarifa() As String
            Get
                Return ResourceManager.GetString("tarifa", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a La tarifa ha sido cambiado en las líneas del ticket..
        '''</summary>
        Friend Shared ReadOnly Property tarifa_cambiado() As String
            Get
                Return ResourceManager.GetString("tarifa_cambiado", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Tarjeta.
        '''</summary>
        Friend Shared ReadOnly Property tarjeta() As String
            Get
                Return ResourceManager.GetString("tarjeta", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Tax identification number.
        '''</summary>
        Friend Shared ReadOnly Property tax_identification_number() As String
            Get
                Return ResourceManager.GetString("tax_identification_number", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Telefono.
        '''</summary>
        Friend Shared ReadOnly Property telefono() As String
            Get
                Return ResourceManager.GetString("telefono", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Telephone.
        '''</summary>
        Friend Shared ReadOnly Property telephone() As String
            Get
                Return ResourceManager.GetString("telephone", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Tipo.
        '''</summary>
        Friend Shared ReadOnly Property tipo() As String
            Get
                Return ResourceManager.GetString("tipo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Tipo de calle.
        '''</summary>
        Friend Shared ReadOnly Property tipo_calle() As String
            Get
                Return ResourceManager.GetString("tipo_calle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Tipo de cliente.
        '''</summary>
        Friend Shared ReadOnly Property tipo_cliente() As String
            Get
                Return ResourceManager.GetString("tipo_cliente", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Tipo descuento.
        '''</summary>
        Friend Shared ReadOnly Property tipo_descuento() As String
            Get
                Return ResourceManager.GetString("tipo_descuento", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Tipo de residencia.
        '''</summary>
        Friend Shared ReadOnly Property tipo_residencia() As String
            Get
                Return ResourceManager.GetString("tipo_residencia", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Todas.
        '''</summary>
        Friend Shared ReadOnly Property todas() As String
            Get
                Return ResourceManager.GetString("todas", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Todos.
        '''</summary>
        Friend Shared ReadOnly Property todos() As String
            Get
                Return ResourceManager.GetString("todos", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Tonne.
        '''</summary>
        Friend Shared ReadOnly Property tonne() As String
            Get
                Return ResourceManager.GetString("tonne", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Toref.
        '''</summary>
        Friend Shared ReadOnly Property toref() As String
            Get
                Return ResourceManager.GetString("toref", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Total a pagar.
        '''</summary>
        Friend Shared ReadOnly Property total_a_pagar() As String
            Get
                Return ResourceManager.GetString("total_a_pagar", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Total stock.
        '''</summary>
        Friend Shared ReadOnly Property total_stock() As String
            Get
                Return ResourceManager.GetString("total_stock", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Total uds/kg.
        '''</summary>
        Friend Shared ReadOnly Property total_ud() As String
            Get
                Return ResourceManager.GetString("total_ud", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a TPV.
        '''</summary>
        Friend Shared ReadOnly Property tpv() As String
            Get
                Return ResourceManager.GetString("tpv", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Devolución_de_compra.
        '''</summary>
        Friend Shared ReadOnly Property tr_devolucion_compra() As String
            Get
                Return ResourceManager.GetString("tr_devolucion_compra", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Devolución_de_venta.
        '''</summary>
        Friend Shared ReadOnly Property tr_devolucion_venta() As String
            Get
                Return ResourceManager.GetString("tr_devolucion_venta", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Expedición_de_traspaso.
        '''</summary>
        Friend Shared ReadOnly Property tr_expedicion_traspaso() As String
            Get
                Return ResourceManager.GetString("tr_expedicion_traspaso", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Expedición_de_venta.
        '''</summary>
        Friend Shared ReadOnly Property tr_expedicion_venta() As String
            Get
                Return ResourceManager.GetString("tr_expedicion_venta", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Movimiento_de_almacén.
        '''</summary>
        Friend Shared ReadOnly Property tr_movimiento_almacen() As String
            Get
                Return ResourceManager.GetString("tr_movimiento_almacen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Recepción_de_compra.
        '''</summary>
        Friend Shared ReadOnly Property tr_recepcion_compra() As String
            Get
                Return ResourceManager.GetString("tr_recepcion_compra", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Recepción_de_traspaso.
        '''</summary>
        Friend Shared ReadOnly Property tr_recepcion_traspaso() As String
            Get
                Return ResourceManager.GetString("tr_recepcion_traspaso", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Regularización_de_almacén.
        '''</summary>
        Friend Shared ReadOnly Property tr_regularizacion_almacen() As String
            Get
                Return ResourceManager.GetString("tr_regularizacion_almacen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Origen de la transacción.
        '''</summary>
        Friend Shared ReadOnly Property transaccion_origen() As String
            Get
                Return ResourceManager.GetString("transaccion_origen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Transaction.
        '''</summary>
        Friend Shared ReadOnly Property transaction() As String
            Get
                Return ResourceManager.GetString("transaction", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a TRANSENTRADA.
        '''</summary>
        Friend Shared ReadOnly Property transentrada() As String
            Get
                Return ResourceManager.GetString("transentrada", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Transit.
        '''</summary>
        Friend Shared ReadOnly Property transit() As String
            Get
                Return ResourceManager.GetString("transit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a TRANSMOVIMIENTO.
        '''</summary>
        Friend Shared ReadOnly Property transmovimiento() As String
            Get
                Return ResourceManager.GetString("transmovimiento", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a TRANSSALIDA.
        '''</summary>
        Friend Shared ReadOnly Property transsalida() As String
            Get
                Return ResourceManager.GetString("transsalida", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Traspaso completo.
        '''</summary>
        Friend Shared ReadOnly Property traspaso_completo() As String
            Get
                Return ResourceManager.GetString("traspaso_completo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Travesia.
        '''</summary>
        Friend Shared ReadOnly Property Travesia() As String
            Get
                Return ResourceManager.GetString("Travesia", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Trazas.
        '''</summary>
        Friend Shared ReadOnly Property trazas() As String
            Get
                Return ResourceManager.GetString("trazas", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Ubicación no válida.
        '''</summary>
        Friend Shared ReadOnly Property ubicacion_no_valida() As String
            Get
                Return ResourceManager.GetString("ubicacion_no_valida", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Último acceso.
        '''</summary>
        Friend Shared ReadOnly Property ultimo_acceso() As String
            Get
                Return ResourceManager.GetString("ultimo_acceso", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Unidades.
        '''</summary>
        Friend Shared ReadOnly Property unidades() As String
            Get
                Return ResourceManager.GetString("unidades", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Units pending.
        '''</summary>
        Friend Shared ReadOnly Property units_pending() As String
            Get
                Return ResourceManager.GetString("units_pending", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Urbanización.
        '''</summary>
        Friend Shared ReadOnly Property Urbanizacion() As String
            Get
                Return ResourceManager.GetString("Urbanizacion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a URI Api.
        '''</summary>
        Friend Shared ReadOnly Property uri_Api() As String
            Get
                Return ResourceManager.GetString("uri_Api", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Usuario.
        '''</summary>
        Friend Shared ReadOnly Property usuario() As String
            Get
                Return ResourceManager.GetString("usuario", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Usuarios.
        '''</summary>
        Friend Shared ReadOnly Property usuarios() As String
            Get
                Return ResourceManager.GetString("usuarios", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Vendedor.
        '''</summary>
        Friend Shared ReadOnly Property vendedor() As String
            Get
                Return ResourceManager.GetString("vendedor", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Via.
        '''</summary>
        Friend Shared ReadOnly Property Via() As String
            Get
                Return ResourceManager.GetString("Via", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a View.
        '''</summary>
        Friend Shared ReadOnly Property view() As String
            Get
                Return ResourceManager.GetString("view", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Web.
        '''</summary>
        Friend Shared ReadOnly Property web() As String
            Get
                Return ResourceManager.GetString("web", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Busca una cadena traducida similar a Width.
        '''</summary>
        Friend Shared ReadOnly Property width() As String
            Get
                Return ResourceManager.GetString("width", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
