' Loads, saves, creates and deletes one product record kept in tpv_productos, with its variant
' rows in tpv_productos_atributos, through the shared ODBC connection and command. The constructor
' picks the load path: by id, by barcode, or no query at all for a product that GrabarNuevo will
' insert later. When a barcode matches a variant row, the object takes the parent product's data
' with the variant's price, quantity and description, and keeps the parent barcode. Grabar,
' Modificar_Precio and Modificar_Stock use that parent barcode to send price and stock to the
' variant row instead of the product row. After a load finds a row, the numeric IVA index is
' turned into tax and surcharge rates from tpv_parametros. Read and write failures are rethrown as
' ArgumentException naming the barcode or id, while a failure reading the rates only shows a
' message box.
Imports System.Drawing.Printing
Imports System.Data.Odbc
Imports System.ComponentModel
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Grid

Public Class clsProductos
    ''' <summary>
    ''' Barcode the product was looked up by. After a variant match it stays the variant's barcode,
    ''' so stock and price updates keyed on it reach the variant row.
    ''' </summary>
    Private m_EAN13 As String
    ''' <summary>
    ''' Product id in tpv_productos. On a variant match it comes from the variant row's id_producto.
    ''' </summary>
    Private m_ID As Integer
    Private m_Nombre As String
    Private m_Precio As Double
    Private m_Categoria As Integer
    ''' <summary>
    ''' Filled only by the barcode load, never by the load by id.
    ''' </summary>
    Private m_CategoriaNombre As String
    Private m_Proveedor As Integer
    ''' <summary>
    ''' Tax class index that Leer_TipoIva maps to a rate pair; values other than 1 to 5 match no
    ''' rate.
    ''' </summary>
    Private m_IVA As Integer
    Private m_Cantidad As Integer
    Private m_Coste As Double
    Private m_Puntos As Integer
    Private m_PuntosGratuito As Integer
    Private m_Imagen As String
    Private m_Observaciones As String
    Private m_DescripAttr As String
    Private m_Descripcion As String
    Private m_Etiquetas As String
    Private m_Prestashop As Integer
    Private m_Referencia As String
    Private m_Temporada As String
    Private m_Titulo As String
    Private m_DescripcionCorta As String
    Private m_MetaTitulo As String
    Private m_MetaDescripcion As String
    Private m_Fotos As String
    Private m_Marca As Integer
    ''' <summary>
    ''' True once a load found a row. It stays False for objects built with Nuevo and for barcodes
    ''' or ids with no row.
    ''' </summary>
    Private m_ProductoExistente As Boolean
    ''' <summary>
    ''' Rates resolved from tpv_parametros for the m_IVA index; only Leer_TipoIva fills them.
    ''' </summary>
    Private m_TxcIva As Double
    Private m_TxcRE As Double
    ''' <summary>
    ''' True when loaded through a variant barcode, or, on a load by id, when any variant row exists
    ''' for the product.
    ''' </summary>
    Private m_ConAtributos As Boolean
    ' Parent product barcode when the barcode matched a variant row, else Nothing.
    Private m_EAN13Producto As String

    ''' <summary>
    ''' Nuevo skips every query, so all fields except the barcode, the id and the empty DescripAttr
    ''' stay at their defaults for a later GrabarNuevo. Otherwise a non-zero id wins over the
    ''' barcode: vId 0 searches by barcode, and any other id searches by id and replaces the barcode
    ''' with the stored one if that row exists.
    ''' </summary>
    Sub New(ByVal vCodigoBarras As String, ByVal vId As Integer, ByVal Nuevo As Boolean)
        'Esta nueva instancia se usa cuando se va a añadir un producto nuevo a la DB
        'y esta no existe aún. Cuando se instancia lee de la DB el contenido
        'del producto con el cod.barras indicado.     
        m_EAN13 = vCodigoBarras
        m_ID = vId
        ' Starts empty so DescripAttr is not Nothing; only a variant match overwrites it.
        m_DescripAttr = ""
        If Nuevo Then
            'Solo instanciamos
        Else
            If m_ID <> 0 Then
                Leer_Articulo_Id()
            Else
                Leer_Articulo()
            End If
        End If

    End Sub

    Property EAN13() As String
        Get
            EAN13=m_EAN13
        End Get
        Set(ByVal value As String)
            m_EAN13 = value
        End Set
    End Property

    Property Id() As Integer
        Get
            Id=m_ID
        End Get
        Set(ByVal value As Integer)
            m_ID = value
        End Set
    End Property

    Property Nombre() As String
        Get
            Nombre=m_Nombre
        End Get
        Set(value As String)
            m_Nombre = value
        End Set
    End Property

    ''' <summary>
    ''' On a variant match this is the variant's price. Setting it changes memory only, until Grabar
    ''' or Modificar_Precio writes it.
    ''' </summary>
    Property Precio() As Double
        Get
            Precio=m_Precio
        End Get
        Set(ByVal value As Double)
            m_Precio = value
        End Set
    End Property

    Property Categoria() As Integer
        Get
            Categoria=m_Categoria
        End Get
        Set(value As Integer)
            m_Categoria = value
        End Set
    End Property

    Property CategoriaNombre() As String
        Get
            CategoriaNombre=m_CategoriaNombre
        End Get
        Set(value As String)
            m_CategoriaNombre = value
        End Set
    End Property

    Property Proveedor() As Integer
        Get
            Proveedor=m_Proveedor
        End Get
        Set(value As Integer)
            m_Proveedor = value
        End Set
    End Property

    ''' <summary>
    ''' Changing it does not refresh TxcIva or TxcRE, which are set only during a load.
    ''' </summary>
    Property IVA() As Integer
        Get
            IVA=m_IVA
        End Get
        Set(value As Integer)
            m_IVA = value
        End Set
    End Property

    ''' <summary>
    ''' On a variant match this is the variant's stock. Setting it changes memory only, until Grabar
    ''' or Modificar_Stock writes it.
    ''' </summary>
    Property Cantidad() As Integer
        Get
            Cantidad=m_Cantidad
        End Get
        Set(value As Integer)
            m_Cantidad = value
        End Set
    End Property

    Property Coste() As Double
        Get
            Coste=m_Coste
        End Get
        Set(value As Double)
            m_Coste = value
        End Set
    End Property

    Property Puntos() As Integer
        Get
            Puntos=m_Puntos
        End Get
        Set(value As Integer)
            m_Puntos = value
        End Set
    End Property

    Property PuntosGratuito() As Integer
        Get
            PuntosGratuito=m_PuntosGratuito
        End Get
        Set(value As Integer)
            m_PuntosGratuito = value
        End Set
    End Property

    Property Imagen() As String
        Get
            Imagen=m_Imagen
        End Get
        Set(value As String)
            m_Imagen = value
        End Set
    End Property

    Property Observaciones() As String
        Get
            Observaciones=m_Observaciones
        End Get
        Set(value As String)
            m_Observaciones = value
        End Set
    End Property

    Property Descripcion() As String
        Get
            Descripcion=m_Descripcion
        End Get
        Set(value As String)
            m_Descripcion = value
        End Set
    End Property

    Property Etiquetas() As String
        Get
            Etiquetas=m_Etiquetas
        End Get
        Set(value As String)
            m_Etiquetas = value
        End Set
    End Property

    Property Prestashop() As Integer
        Get
            Prestashop=m_Prestashop
        End Get
        Set(value As Integer)
            m_Prestashop = value
        End Set
    End Property

    Property Referencia() As String
        Get
            Referencia=m_Referencia
        End Get
        Set(value As String)
            m_Referencia = value
        End Set
    End Property

    ''' <summary>
    ''' Holds text only after a variant match; on the other load paths it stays empty.
    ''' </summary>
    ReadOnly Property DescripAttr() As String
        Get
            DescripAttr=m_DescripAttr
        End Get
    End Property

    ReadOnly Property ConAtributos() As Boolean
        Get
            ConAtributos=m_ConAtributos
        End Get
    End Property

    ''' <summary>
    ''' Read-only here: Grabar never writes temporada, and GrabarNuevo writes TemporadaActual rather
    ''' than this value.
    ''' </summary>
    ReadOnly Property Temporada() As String
        Get
            Temporada=m_Temporada
        End Get
    End Property

    Property Titulo() As String
        Get
            Titulo=m_Titulo
        End Get
        Set(value As String)
            m_Titulo = value
        End Set
    End Property

    Property DescripcionCorta() As String
        Get
            DescripcionCorta=m_DescripcionCorta
        End Get
        Set(value As String)
            m_DescripcionCorta = value
        End Set
    End Property

    Property MetaTitulo() As String
        Get
            MetaTitulo=m_MetaTitulo
        End Get
        Set(value As String)
            m_MetaTitulo = value
        End Set
    End Property

    Property MetaDescripcion() As String
        Get
            MetaDescripcion=m_MetaDescripcion
        End Get
        Set(value As String)
            m_MetaDescripcion = value
        End Set
    End Property

    Property Fotos() As String
        Get
            Fotos=m_Fotos
        End Get
        Set(value As String)
            m_Fotos = value
        End Set
    End Property

    Property Marca() As Integer
        Get
            Marca=m_Marca
        End Get
        Set(value As Integer)
            m_Marca = value
        End Set
    End Property

    ''' <summary>
    ''' Tries the barcode first as a variant barcode, then as a product barcode, and marks the
    ''' product as new when neither matches. The first query's inner join returns a row only when a
    ''' variant has this ean13. Column values are assigned directly, so a NULL in any column not
    ''' read with ToString fails the conversion and ends in the ArgumentException below.
    ''' </summary>
    Private Sub Leer_Articulo()

        Dim sql As String
        Dim losDATOS As DataSet
        Dim fila As DataRow

        Try
            sql = "SELECT P.nombre AS NOMBRE_P, P.categoria AS ID_CAT, P.proveedor AS ID_PROV, " & _
                  "P.IVA AS IVA, P.coste AS COSTE, P.puntos AS PUNTOS, P.puntos_gratuito AS PUNTOS_G, " & _
                  "P.observaciones AS OBS, P.descripcion AS DESCRIP, P.etiquetas AS ETIQ, P.prestashop AS PRESTA, " & _
                  "P.referencia AS REF, P.temporada AS TEMPO, C.nombre AS NOMBRE_CAT, ATR.precio AS PRECIO, " & _
                  "ATR.cantidad AS CANT, ATR.descripcion AS DESCRIP_ATR, ATR.id_producto AS ID, " & _
                  "P.titulo AS TITULO, P.descripcion_corta AS DESCRIP_CORTA, P.meta_titulo AS META_TITULO, " & _
                  "P.meta_descripcion AS META_DESCRIP, P.fotos AS FOTOS, P.ean13 AS EANPROD, P.marca AS " & _
                  "ID_MARCA FROM tpv_productos P " & _
                  "LEFT JOIN tpv_categorias C ON P.categoria = C.id " & _
                  "INNER JOIN tpv_productos_atributos ATR ON P.id = ATR.id_producto " & _
                  "WHERE ATR.ean13= '" & Escapar_SQL(m_EAN13) & "'"
            losDATOS = DATOS_TABLA(sql)
            If losDATOS.Tables(0).Rows.Count > 0 Then
                ' Only the first row is used if several match.
                fila = losDATOS.Tables(0).Rows(0)
                m_Nombre = fila("NOMBRE_P")
                m_Categoria = fila("ID_CAT")
                ' Category 0 means no category and gets an empty name. A non-zero id with no
                ' category row makes the left join give NULL; that case shows a message, leaves
                ' the name as it was and does not stop the read.
                If m_Categoria = 0 Then
                    m_CategoriaNombre = ""
                Else
                    If IsDBNull(fila("NOMBRE_CAT")) = True Then
                        MessageBox.Show("Categoria " & m_Categoria & " inexistente.")
                    Else
                        m_CategoriaNombre = fila("NOMBRE_CAT")
                    End If
                End If
                m_Proveedor = fila("ID_PROV")
                m_IVA = fila("IVA")
                m_Coste = fila("COSTE")
                m_Puntos = fila("PUNTOS")
                m_PuntosGratuito = fila("PUNTOS_G")
                m_Observaciones = fila("OBS")
                m_Descripcion = fila("DESCRIP")
                m_Etiquetas = fila("ETIQ")
                m_Prestashop = fila("PRESTA")
                m_Referencia = fila("REF")
                m_Temporada = fila("TEMPO")
                m_ID = fila("ID")
                m_Precio = fila("PRECIO")
                m_Cantidad = fila("CANT")
                m_DescripAttr = fila("DESCRIP_ATR")
                m_Titulo = fila("TITULO")
                m_DescripcionCorta = fila("DESCRIP_CORTA")
                m_MetaTitulo = fila("META_TITULO")
                m_MetaDescripcion = fila("META_DESCRIP")
                m_Fotos = fila("FOTOS")
                m_Marca = fila("ID_MARCA")
                m_ConAtributos = True
                ' Setting the parent barcode is what switches Grabar, Modificar_Precio and
                ' Modificar_Stock to the variant row. No other load path sets it.
                m_EAN13Producto = fila("EANPROD").ToString
                m_ProductoExistente = True  'Hay algunos campos del ini del producto que no se leen.
                ' Runs after m_IVA is assigned, because the rate lookup reads it.
                Leer_TipoIva()
            Else
                'No hay combinaciones con precios, leer lo demás satos y precio 0
                sql = "SELECT P.nombre AS NOMBRE, P.categoria AS ID_CAT, P.proveedor AS PROV, " & _
                      "P.IVA AS IVA, P.coste AS COSTE, P.puntos AS PUNTOS, P.puntos_gratuito AS PUNTOS_G, " & _
                      "P.observaciones AS OBS, P.descripcion AS DESCRIP, P.etiquetas AS ETIQ, P.prestashop AS PRESTA, " & _
                      "P.referencia AS REF, C.nombre AS NOMBRE_CAT, P.precio AS PRECIO, P.cantidad AS CANT, " & _
                      "P.id AS ID, P.temporada AS TEMPO, P.titulo AS TITULO, P.descripcion_corta AS DESCRIP_CORTA, " & _
                      "P.meta_titulo AS META_TITULO, P.meta_descripcion AS META_DESCRIP, P.fotos AS FOTOS, " & _
                      "P.marca AS ID_MARCA FROM tpv_productos P " & _
                      "LEFT JOIN tpv_categorias C ON P.categoria = C.id WHERE " & _
                      "P.ean13= '" & Escapar_SQL(m_EAN13) & "'"
                ' Fallback read by product barcode. Here price and quantity come from the product
                ' row itself.
                losDATOS = DATOS_TABLA(sql)
                If losDATOS.Tables(0).Rows.Count > 0 Then
                    fila = losDATOS.Tables(0).Rows(0)
                    m_ID = fila("ID")
                    m_Nombre = fila("NOMBRE")
                    m_Categoria = fila("ID_CAT")
                    If m_Categoria = 0 Then
                        m_CategoriaNombre = ""
                    Else
                        If IsDBNull(fila("NOMBRE_CAT")) = True Then
                            MessageBox.Show("Categoria " & m_Categoria & " inexistente.")
                        Else
                            m_CategoriaNombre = fila("NOMBRE_CAT")
                        End If
                    End If
                    m_Proveedor = fila("PROV")
                    m_IVA = fila("IVA")
                    m_Coste = fila("COSTE")
                    m_Puntos = fila("PUNTOS")
                    m_PuntosGratuito = fila("PUNTOS_G")
                    m_Observaciones = fila("OBS")
                    m_Descripcion = fila("DESCRIP")
                    m_Etiquetas = fila("ETIQ")
                    m_Prestashop = fila("PRESTA")
                    m_Referencia = fila("REF")
                    m_Temporada = fila("TEMPO").ToString
                    m_Titulo = fila("TITULO")
                    m_DescripcionCorta = fila("DESCRIP_CORTA")
                    m_MetaTitulo = fila("META_TITULO")
                    m_MetaDescripcion = fila("META_DESCRIP")
                    m_Fotos = fila("FOTOS")
                    m_Precio = fila("PRECIO")
                    m_Cantidad = fila("CANT")
                    m_Marca = fila("ID_MARCA")
                    m_ConAtributos = False
                    m_ProductoExistente = True 'Hay algunos campos del ini del producto que no se leen.
                    Leer_TipoIva()
                Else
                    ' No row on either query: the other fields keep their defaults, no rates are
                    ' loaded, and ProductosExistente reports False.
                    m_ProductoExistente = False 'Es un producto nuevo
                End If

            End If
            losDATOS = Nothing
        Catch ex As Exception
            ' Any failure, including a bad column conversion, is replaced by an ArgumentException
            ' naming the barcode, and the original exception is dropped.
            Throw New ArgumentException("Error de lectura : " & m_EAN13)
        End Try

    End Sub

    ''' <summary>
    ''' Loads the product row by id under its stored column names, then checks separately for
    ''' variant rows. No category name, variant description or parent barcode is read here. When no
    ''' row has this id, the fields stay at their defaults, ProductosExistente stays False and the
    ''' variant check still runs.
    ''' </summary>
    Private Sub Leer_Articulo_Id()

        Dim sql As String
        Dim Rs As DataSet
        Dim fila As DataRow

        Try
            sql = "SELECT * FROM tpv_productos WHERE id= " & m_ID
            losDATOS = DATOS_TABLA(sql)
            If losDATOS.Tables(0).Rows.Count > 0 Then
                fila = losDATOS.Tables(0).Rows(0)
                m_EAN13 = fila("ean13")
                m_ID = fila("id")
                m_Nombre = fila("nombre")
                m_Precio = fila("precio")
                m_Categoria = fila("categoria")
                m_Proveedor = fila("proveedor")
                m_IVA = fila("IVA")
                m_Cantidad = fila("cantidad")
                m_Coste = fila("coste")
                m_Puntos = fila("puntos")
                m_PuntosGratuito = fila("puntos_gratuito")
                m_Observaciones = fila("observaciones")
                m_Descripcion = fila("descripcion")
                m_Etiquetas = fila("etiquetas")
                m_Prestashop = fila("prestashop")
                m_Referencia = fila("referencia")
                m_Temporada = fila("temporada")
                m_Titulo = fila("titulo")
                m_DescripcionCorta = fila("descripcion_corta")
                m_MetaTitulo = fila("meta_titulo")
                m_MetaDescripcion = fila("meta_descripcion")
                m_Fotos = fila("fotos")
                m_Marca = fila("marca")
                m_ProductoExistente = True  'Hay algunos campos del ini del producto que no se leen.
                Leer_TipoIva()
            End If
            'Leer si tiene combinaciones con precios
            sql = "SELECT * FROM tpv_productos_atributos WHERE id_producto= " & m_ID
            Rs = DATOS_TABLA(sql)
            ' Any variant row marks the product as having variants. Stock and price updates still
            ' go to the product row, since it was not loaded through a variant barcode.
            If Rs.Tables(0).Rows.Count = 0 Then
                m_ConAtributos = False
            Else
                m_ConAtributos = True
            End If
        Catch ex As Exception
            Throw New ArgumentException("Error de lectura : " & m_ID)
        End Try

    End Sub

    Sub Grabar()

        Dim sql As String

        COMPROBAR_CONEXION() 'Comprueba que la conexión a la DB está abierta, si es necesario la crea.
        Try
            ' ODBC binds ? markers by position, not by name, so the Agregar_Parametro calls below
            ' must follow the order of the ? marks here. The names passed only label the
            ' parameters. The row is found by the product's own ean13, even when it was loaded
            ' through a variant barcode; then price and quantity, which are the variant's, go to
            ' the variant row. temporada is not written, so it keeps what GrabarNuevo set.
            sql = "UPDATE tpv_productos FIELDS SET nombre=?," & _
                  "precio=" & If(m_EAN13Producto Is Nothing, MySqlNumero(m_Precio), "precio") & "," & _
                  "categoria=" & m_Categoria & "," & _
                  "proveedor=" & m_Proveedor & "," & _
                  "IVA=" & m_IVA & "," & _
                  "cantidad=" & If(m_EAN13Producto Is Nothing, CStr(m_Cantidad), "cantidad") & "," & _
                  "coste=" & MySqlNumero(m_Coste) & "," & _
                  "puntos=" & m_Puntos & "," & _
                  "puntos_gratuito=" & m_PuntosGratuito & "," & _
                  "observaciones=?," & _
                  "descripcion=?," & _
                  "etiquetas=?," & _
                  "prestashop=" & m_Prestashop & "," & _
                  "referencia=?," & _
                  "titulo=?," & _
                  "descripcion_corta=?," & _
                  "meta_titulo=?," & _
                  "meta_descripcion=?," & _
                  "fotos=?," & _
                  "marca=" & m_Marca & " WHERE ean13= ?"
            ' On a variant match, precio and cantidad are set to their own column names, so the
            ' product row keeps its current values. Integer fields are written into the text
            ' directly, Doubles go through MySqlNumero, and free text goes as parameters.
            sqlCadena = sql
            ' A fresh command from the shared connection replaces dbCommand, which
            ' Modificar_Precio and Modificar_Stock then reuse.
            dbCommand = dbConnection.CreateCommand
            dbCommand.CommandText = sqlCadena
            Agregar_Parametro("nombre", m_Nombre)
            Agregar_Parametro("observaciones", m_Observaciones)
            Agregar_Parametro("descripcion", m_Descripcion)
            Agregar_Parametro("etiquetas", m_Etiquetas)
            Agregar_Parametro("referencia", m_Referencia)
            Agregar_Parametro("titulo", m_Titulo)
            Agregar_Parametro("descripcion_corta", m_DescripcionCorta)
            Agregar_Parametro("meta_titulo", m_MetaTitulo)
            Agregar_Parametro("meta_descripcion", m_MetaDescripcion)
            Agregar_Parametro("fotos", m_Fotos)
            ' For a variant loaded by barcode B whose product barcode is P, this binds P. For any
            ' other load it binds m_EAN13.
            Agregar_Parametro("ean13", If(m_EAN13Producto, m_EAN13))
            ' If no row has that barcode, the UPDATE changes nothing and raises no error, and the
            ' variant calls below still run.
            dbCommand.ExecuteNonQuery()
            ' Leaves the shared command without parameters for whatever uses it next.
            dbCommand.Parameters.Clear()
            If m_EAN13Producto IsNot Nothing Then
                ' Modificar_Stock(0) rewrites the variant's cantidad with the current Cantidad
                ' plus zero; for example, Cantidad set to 7 stores 7 on the variant row. A failure
                ' in either call is rethrown as the update error below.
                Modificar_Precio(m_Precio)
                Modificar_Stock(0)
            End If
        Catch ex As Exception
            Throw New ArgumentException("Error de actualización : " & m_EAN13)
        End Try

    End Sub

    ''' <summary>
    ''' Deletes child rows before the product: combination rows for each variant, then the variants,
    ''' the per-store rows, and last the product row. It reuses dbCommand as it stands, without
    ''' checking the connection or creating a command, so an earlier call must have set it up. No
    ''' transaction is opened here, so a failure partway leaves the earlier deletions done.
    ''' </summary>
    Sub Eliminar()

        Dim sql As String
        Dim Rs As DataSet = Nothing
        Dim Value As Object

        Try
            'Eliminar combinaciones de atributos
            sql = "SELECT id_combinacion FROM tpv_productos_atributos WHERE id_producto= " & m_ID
            Rs = DATOS_TABLA(sql)
            ' With no variants the loop is skipped, and the remaining deletes still run.
            If Rs.Tables(0).Rows.Count > 0 Then
                For Each Value In Rs.Tables(0).Rows
                    dbCommand.CommandText = "DELETE FROM tpv_productos_combinacion WHERE id_combinacion=" & Value("id_combinacion")
                    dbCommand.ExecuteNonQuery()
                Next
            End If
            'Eliminar Atributos
            dbCommand.CommandText = "DELETE FROM tpv_productos_atributos WHERE id_producto=" & m_ID
            dbCommand.ExecuteNonQuery()
            ' Lets the window handle pending messages between the statements.
            Application.DoEvents()
            'Eliminar retiendas
            dbCommand.CommandText = "DELETE FROM tpv_productos_tienda WHERE id=" & m_ID
            dbCommand.ExecuteNonQuery()
            Application.DoEvents()
            'Eliminar producto
            dbCommand.CommandText = "DELETE FROM tpv_productos WHERE id=" & m_ID
            dbCommand.ExecuteNonQuery()
        Catch ex As Exception
            Throw New ArgumentException("Error de eliminación de registro : " & m_EAN13)
        End Try

    End Sub

    ''' <summary>
    ''' Creates the product in two steps inside one transaction. First an insert sets only the
    ''' barcode and empty text for three columns, then an update matched by that barcode fills the
    ''' other columns. Because the commit comes only after both succeed, a failed update also rolls
    ''' back the inserted row.
    ''' </summary>
    Sub GrabarNuevo()

        Dim sql As String

        COMPROBAR_CONEXION() 'Comprueba que la conexión a la DB está abierta, si es necesario la crea.
        Try
            ' A new transaction is opened on every call, and dbCommand is rebuilt and bound to it
            ' so both statements below run inside it.
            dbTrans = dbConnection.BeginTransaction
            dbCommand = dbConnection.CreateCommand
            dbCommand.Transaction = dbTrans
            dbCommand.CommandType = CommandType.Text
            'No puedo insertar todos los campos en NOT NULL de golpe porque el DESCRIPTION no puede ser vació
            dbCommand.CommandText = "INSERT INTO tpv_productos SET ean13=?,descripcion='',descripcion_corta='',fotos=''"
            Agregar_Parametro("ean13", m_EAN13)
            dbCommand.ExecuteNonQuery()
            dbCommand.Parameters.Clear()
        Catch ex As Exception
            ' Rolls back only while the transaction still has a connection, that is, while it has
            ' not yet been committed or rolled back. Both branches rethrow the driver's message,
            ' so a duplicate barcode and any other insert failure look the same to the caller.
            If dbTrans IsNot Nothing AndAlso dbTrans.Connection IsNot Nothing Then dbTrans.Rollback()
            If Err.Number = 23000 Then  'No puedo meter el EAN13 porque ya existe en la DB
                Throw New ArgumentException(ex.Message)
            Else
                Throw New ArgumentException(ex.Message)
            End If
        End Try
        Try
            sql = "UPDATE tpv_productos FIELDS SET nombre=?," & _
                  "precio=" & MySqlNumero(m_Precio) & "," & _
                  "categoria=" & m_Categoria & "," & _
                  "proveedor=" & m_Proveedor & "," & _
                  "IVA=" & m_IVA & "," & _
                  "cantidad=" & m_Cantidad & "," & _
                  "coste=" & MySqlNumero(m_Coste) & "," & _
                  "puntos=" & m_Puntos & "," & _
                  "puntos_gratuito=" & m_PuntosGratuito & "," & _
                  "observaciones=?," & _
                  "descripcion=?," & _
                  "etiquetas=?," & _
                  "prestashop=" & m_Prestashop & "," & _
                  "referencia=?," & _
                  "temporada=?," & _
                  "titulo=?," & _
                  "descripcion_corta=?," & _
                  "meta_titulo=?," & _
                  "meta_descripcion=?," & _
                  "fotos=?," & _
                  "marca=" & m_Marca & " WHERE ean13= ?"
            sqlCadena = sql
            dbCommand.CommandText = sqlCadena
            ' The twelve parameters below must follow the twelve question marks in the statement
            ' in the same order, because the driver binds them by position.
            dbCommand.Parameters.Clear()
            Agregar_Parametro("nombre", m_Nombre)
            Agregar_Parametro("observaciones", m_Observaciones)
            Agregar_Parametro("descripcion", m_Descripcion)
            Agregar_Parametro("etiquetas", m_Etiquetas)
            Agregar_Parametro("referencia", m_Referencia)
            ' A new product always takes TemporadaActual, whatever m_Temporada holds.
            Agregar_Parametro("temporada", TemporadaActual)
            Agregar_Parametro("titulo", m_Titulo)
            Agregar_Parametro("descripcion_corta", m_DescripcionCorta)
            Agregar_Parametro("meta_titulo", m_MetaTitulo)
            Agregar_Parametro("meta_descripcion", m_MetaDescripcion)
            Agregar_Parametro("fotos", m_Fotos)
            Agregar_Parametro("ean13", m_EAN13)
            dbCommand.ExecuteNonQuery()
            dbCommand.Parameters.Clear()
            ' The only commit, reached after both statements succeed.
            dbTrans.Commit()
        Catch ex As Exception
            If dbTrans IsNot Nothing AndAlso dbTrans.Connection IsNot Nothing Then dbTrans.Rollback()
            Throw New ArgumentException("Error de grabación nuevo registro : " & m_EAN13)
        End Try

    End Sub

    ReadOnly Property ProductosExistente() As Boolean
        Get
            ProductosExistente=m_ProductoExistente
        End Get
    End Property

    ReadOnly Property TxcIva() As Double
        Get
            TxcIva=m_TxcIva
        End Get
    End Property

    ReadOnly Property TxcRE() As Double
        Get
            TxcRE=m_TxcRE
        End Get
    End Property

    ''' <summary>
    ''' Maps the tax index m_IVA to a rate pair from tpv_parametros: for m_IVA 2, TxcIva takes
    ''' TipoIva2 and TxcRE takes TipoRE2. Every row of the table is visited and each overwrites the
    ''' rates, so the last row read wins. An index outside 1 to 5 matches no case and leaves both
    ''' rates unchanged. Errors only show a message box, so the load still counts as successful.
    ''' </summary>
    Private Sub Leer_TipoIva()

        Dim TipoIva1 As Double
        Dim TipoIva2 As Double
        Dim TipoIva3 As Double
        Dim TipoIva4 As Double
        Dim TipoIva5 As Double
        Dim TipoRE1 As Double
        Dim TipoRE2 As Double
        Dim TipoRE3 As Double
        Dim TipoRE4 As Double
        Dim TipoRE5 As Double
        Dim item As Object

        Try
            losDATOS = DATOS_TABLA("SELECT * FROM tpv_parametros")
            For Each item In losDATOS.Tables(0).Rows
                TipoIva1 = item("TipoIva1")
                TipoIva2 = item("TipoIva2")
                TipoIva3 = item("TipoIva3")
                TipoIva4 = item("TipoIva4")
                TipoIva5 = item("TipoIva5")
                TipoRE1 = item("TipoRE1")
                TipoRE2 = item("TipoRE2")
                TipoRE3 = item("TipoRE3")
                TipoRE4 = item("TipoRE4")
                TipoRE5 = item("TipoRE5")
                Select Case m_IVA
                    Case 1
                        m_TxcIva = TipoIva1
                        m_TxcRE = TipoRE1
                    Case 2
                        m_TxcIva = TipoIva2
                        m_TxcRE = TipoRE2
                    Case 3
                        m_TxcIva = TipoIva3
                        m_TxcRE = TipoRE3
                    Case 4
                        m_TxcIva = TipoIva4
                        m_TxcRE = TipoRE4
                    Case 5
                        m_TxcIva = TipoIva5
                        m_TxcRE = TipoRE5
                End Select
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Adds vCantidad, negative to take stock out. It goes to the variant row when the product was
    ''' loaded through a variant barcode, else to the product row.
    ''' </summary>
    Friend Sub Modificar_Stock(ByVal vCantidad As Double)

        COMPROBAR_CONEXION() 'Comprueba que la conexión a la DB está abierta, si es necesario la crea.
        Try
            ' On a variant match m_EAN13 is the variant barcode, so this WHERE finds the variant
            ' row; otherwise it finds the product row.
            If m_EAN13Producto IsNot Nothing Then
                ' The new count is the cached Cantidad plus vCantidad, written as a literal rather
                ' than as an increment in SQL. For Cantidad 5 and vCantidad -2 the row gets 3.
                sqlCadena = "UPDATE tpv_productos_atributos FIELDS SET cantidad=" & (m_Cantidad + vCantidad) & " WHERE ean13= ?"
                dbCommand.CommandText = sqlCadena
                dbCommand.Parameters.Clear()
                Agregar_Parametro("ean13", m_EAN13)
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()
            Else
                sqlCadena = "UPDATE tpv_productos FIELDS SET cantidad=" & (m_Cantidad + vCantidad) & " WHERE ean13= ?"
                dbCommand.CommandText = sqlCadena
                dbCommand.Parameters.Clear()
                Agregar_Parametro("ean13", m_EAN13)
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()
            End If
            ' Updated only after the statement succeeded, so a failed write leaves Cantidad as it
            ' was. The sum is converted back to Integer, which rounds any fraction.
            m_Cantidad += vCantidad
        Catch ex As Exception
            Throw New ArgumentException("Error de actualización stock : " & m_EAN13)
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same target rule as Modificar_Stock: the variant row when the product was loaded
    ''' through a variant barcode, else the product row.
    ''' </summary>
    Friend Sub Modificar_Precio(ByVal NuevoPrecio As Double)

        ' Unlike Modificar_Stock it does not call COMPROBAR_CONEXION. It reuses dbCommand as an
        ' earlier call, such as Grabar, left it.
        Try
            If m_EAN13Producto IsNot Nothing Then
                sqlCadena = "UPDATE tpv_productos_atributos FIELDS SET precio=" & MySqlNumero(NuevoPrecio) & " WHERE ean13= ?"
                dbCommand.CommandText = sqlCadena
                dbCommand.Parameters.Clear()
                Agregar_Parametro("ean13", m_EAN13)
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()
            Else
                sqlCadena = "UPDATE tpv_productos FIELDS SET precio=" & MySqlNumero(NuevoPrecio) & " WHERE ean13= ?"
                dbCommand.CommandText = sqlCadena
                dbCommand.Parameters.Clear()
                Agregar_Parametro("ean13", m_EAN13)
                dbCommand.ExecuteNonQuery()
                dbCommand.Parameters.Clear()
            End If
            ' The cached price changes only after the database update succeeds.
            m_Precio = NuevoPrecio
        Catch ex As Exception
            Throw New ArgumentException("Error de lectura : " & m_EAN13)
        End Try

    End Sub

    'Añade un parámetro posicional (?) al comando; un texto sin valor se graba vacío.
    Private Sub Agregar_Parametro(ByVal Nombre As String, ByVal Valor As Object)

        If Valor Is Nothing Then Valor = ""
        dbCommand.Parameters.AddWithValue(Nombre, Valor)

    End Sub

    'Prepara un texto para incluirlo entre comillas en una consulta.
    Private Function Escapar_SQL(ByVal Valor As String) As String

        ' Doubles backslashes and single quotes, so O'Neil becomes O''Neil and a\b becomes a\\b,
        ' which keeps the value inside its quotes in Leer_Articulo's queries.
        Return Replace(Replace(Valor, "\", "\\"), "'", "''")

    End Function

End Class
