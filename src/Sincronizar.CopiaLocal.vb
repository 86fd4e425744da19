Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient
Imports Syncfusion.Windows.Forms.Grid

Partial Public Class Sincronizar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces the contents of each local table below with the rows DATOS_TABLA returns for it,
    ''' one table at a time in this fixed order. Each section first empties its local table, then
    ''' reads the rows, then inserts them one by one. lblSync shows the current table and lblDetalle
    ''' the current row. No transaction wraps these steps, so each DELETE and INSERT takes effect as
    ''' it runs. A runtime error in any section jumps to Error1. Tables already copied keep their
    ''' new contents, the table in progress is left empty or partly filled, and every later table
    ''' keeps what it held before.
    ''' </summary>
    Private Sub BackupLocal()
        ' This handler covers the whole method, including the per-row loops. One failing row
        ' therefore stops the entire backup at that point rather than skipping the row. Errors
        ' from DATOS_TABLA that reach this method land here too.
        On Error GoTo Error1
        ' oConn is the connection to the local database that receives every DELETE and INSERT in
        ' this method. The source rows come from DATOS_TABLA, which is given only a SQL string and
        ' never this connection, so reading and writing take separate paths.
        Dim oConn As System.Data.Odbc.OdbcConnection
        ' oCmd1 is bound to oConn when it is created and serves all 37 table sections. Between
        ' statements its only changing state is CommandText and Parameters, and every statement
        ' sets both before it runs.
        Dim oCmd1 As System.Data.Odbc.OdbcCommand
        ' ds holds the source rows of one table at a time. Each section assigns it from
        ' DATOS_TABLA and walks only ds.Tables(0), so any further tables in the returned DataSet
        ' are never read.
        Dim ds As DataSet

        ' The connection string names the ODBC driver, a MySQL server on the local machine at the
        ' usual MySQL port 3306, and the database that receives the copy. A bad string or a
        ' missing driver can raise an error here or at Open, and either way control reaches Error1
        ' before any table is touched.
        oConn = New System.Data.Odbc.OdbcConnection("Driver={MySQL ODBC 5.1 Driver};Server=127.0.0.1;Port=3306;Database=lorrorexdat;User=ulorrorex;Password=YOUR_PASSWORD;Option=3;")
        ' If Open fails, Error1 runs before anything is deleted, so every local table keeps its
        ' previous contents. After this point the connection stays open for the whole copy. It is
        ' closed either at the end of the success path or in Error1.
        oConn.Open()

        ' One command object is reused for every DELETE and INSERT. Each statement sets
        ' CommandText and rebuilds Parameters before it runs.
        oCmd1 = oConn.CreateCommand

        'ALBARANES
        lblSync.Text = "Copiando tabla de albaranes"
        ' DoEvents lets the form repaint lblSync before the long synchronous copy continues. It
        ' also runs any other pending UI events, such as clicks, in the middle of the copy.
        Application.DoEvents()

        ' The command was only just created, so its Parameters collection is still empty here. The
        ' call keeps this first section in the same shape as the 36 that follow it.
        oCmd1.Parameters.Clear()
        ' The local table is emptied before the rows are read. If the read or any insert fails,
        ' this table stays empty or partial until the next complete run. An empty result also
        ' leaves it empty, since the loop then inserts nothing.
        oCmd1.CommandText = "DELETE FROM tpv_albaranes"
        ' ExecuteNonQuery returns the number of rows deleted, and that count is discarded. A local
        ' table that was already empty is therefore handled exactly like a full one.
        oCmd1.ExecuteNonQuery()

        ' The ORDER BY only sets the order in which rows are inserted and named in lblDetalle.
        ' Sections without an ORDER BY insert rows in whatever order DATOS_TABLA returns them.
        ds = DATOS_TABLA("SELECT * FROM tpv_albaranes ORDER BY albaran, nombre")

        ' Fila is declared once and then serves as the loop variable of every For Each below. In
        ' each section it walks the rows of whatever table ds holds at that moment.
        Dim Fila As DataRow
        ' Fila(name) raises an error when the returned table has no column of that name, and that
        ' error ends the backup at Error1. Every column named in the AddWithValue calls and in the
        ' lblDetalle text must exist in the result of the SELECT above.
        For Each Fila In ds.Tables(0).Rows
            ' ODBC binds ? markers by position, not by name, so the AddWithValue calls below must
            ' come in exactly the same order as the ? marks in this text. The names passed to
            ' AddWithValue play no part in matching. If a column is added, removed or moved in one
            ' list but not the other, the values shift into the wrong columns, or the insert fails
            ' where a type doesn't fit. This rule holds for every INSERT in this method.
            oCmd1.CommandText = "INSERT INTO tpv_albaranes SET proveedor= ?" & _
              ",albaran= ?" & _
              ",fecha= ?" & _
              ",tienda= ?" & _
              ",ean13= ?" & _
              ",referencia= ?" & _
              ",nombre= ?" & _
              ",coste= ?" & _
              ",pvp= ?" & _
              ",tipoiva= ?" & _
              ",categoria= ?" & _
              ",cantidad= ?" & _
              ",color= ?" & _
              ",talla= ?" & _
              ",descripcion_corta= ''" & _
              ",descripcion=''" & _
              ",fotos=''"
            ' The 14 values below match the 14 ? marks above, in the same order. The three literal
            ' '' columns take no parameter.
            oCmd1.Parameters.Clear()
            ' Fila("proveedor") returns the cell as an Object. A database NULL arrives as
            ' DBNull.Value and is passed through as the parameter value, so a NULL in the source
            ' becomes NULL in the copy wherever the local column accepts it.
            oCmd1.Parameters.AddWithValue("proveedor", Fila("proveedor"))
            oCmd1.Parameters.AddWithValue("albaran", Fila("albaran"))
            ' Date columns such as fecha go through FechaMySQL, and columns such as coste and pvp
            ' go through MySqlNumero, before binding. Every other column is bound as DATOS_TABLA
            ' returned it. Follow the same split when adding columns of these kinds.
            oCmd1.Parameters.AddWithValue("fecha", FechaMySQL(Fila("fecha")))
            ' Here is the positional rule applied to this list. If this tienda line were moved
            ' above the fecha line, the third ? (fecha) would receive the shop value and the
            ' fourth ? (tienda) the converted date. The row would then either be inserted with
            ' swapped data or be rejected on the date column.
            oCmd1.Parameters.AddWithValue("tienda", Fila("tienda"))
            oCmd1.Parameters.AddWithValue("ean13", Fila("ean13"))
            oCmd1.Parameters.AddWithValue("referencia", Fila("referencia"))
            oCmd1.Parameters.AddWithValue("nombre", Fila("nombre"))
            oCmd1.Parameters.AddWithValue("coste", MySqlNumero(Fila("coste")))
            oCmd1.Parameters.AddWithValue("pvp", MySqlNumero(Fila("pvp")))
            oCmd1.Parameters.AddWithValue("tipoiva", Fila("tipoiva"))
            oCmd1.Parameters.AddWithValue("categoria", Fila("categoria"))
            oCmd1.Parameters.AddWithValue("cantidad", Fila("cantidad"))
            oCmd1.Parameters.AddWithValue("color", Fila("color"))
            oCmd1.Parameters.AddWithValue("talla", Fila("talla"))
            ' Each row costs one INSERT round trip and one DoEvents call. A source table of 5,000
            ' rows therefore means 5,000 statements in this section alone, and that is what sets
            ' how long the copy of a table takes.
            oCmd1.ExecuteNonQuery()
            ' The label is updated only after the insert has succeeded. When Error1 shows its
            ' message, lblDetalle therefore names the last row that was copied, not the row that
            ' failed. The same holds in every section below.
            lblDetalle.Text = "Copiando albarán " & Fila("albaran") & " " & Fila("nombre")
            ' This is called once per row so that lblDetalle keeps changing while a large table is
            ' copied.
            Application.DoEvents()
        Next Fila
        ' Dropping the reference lets the previous table's rows be collected before the next table
        ' is read. The DataSet is not disposed here.
        ds = Nothing


        'ATRIBUTOS
        lblSync.Text = "Copiando tabla de atributos"
        ' Each section repeats the previous section's status step before it deletes anything, so
        ' lblSync already names the new table if its DELETE fails.
        Application.DoEvents()

        ' Parameters are cleared before each DELETE so that values bound for the previous table's
        ' last INSERT are not sent with a statement that has no ? marks.
        oCmd1.Parameters.Clear()
        ' From here on every section follows the same steps: clear the parameters, DELETE, read
        ' with DATOS_TABLA, insert row by row, update lblDetalle, drop ds. A table added to this
        ' method needs all of these steps, in this order.
        oCmd1.CommandText = "DELETE FROM tpv_atributos"
        oCmd1.ExecuteNonQuery()

        ' The rows are read only after the local table has been emptied. If DATOS_TABLA fails
        ' here, tpv_atributos is left empty while tpv_albaranes already holds its new copy.
        ds = DATOS_TABLA("SELECT * FROM tpv_atributos ORDER BY nombre")

        ' If DATOS_TABLA returned Nothing instead of a DataSet, reading ds.Tables here raises an
        ' error. The method then stops at Error1 with this table already emptied.
        For Each Fila In ds.Tables(0).Rows
            ' The source id is inserted explicitly rather than left to the local table, so the
            ' local rows keep exactly the id values the source had.
            oCmd1.CommandText = "INSERT INTO tpv_atributos SET id=?" & _
             ",nombre=?"
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("id", Fila("id"))
            oCmd1.Parameters.AddWithValue("nombre", Fila("nombre"))
            oCmd1.ExecuteNonQuery()
            ' Rows arrive sorted by nombre, so lblDetalle moves alphabetically through the
            ' attribute names while this section runs.
            lblDetalle.Text = "Copiando atributo " & Fila("nombre")
            Application.DoEvents()
        Next Fila
        ds = Nothing


        'ATRIBUTOS_ENLACE
        lblSync.Text = "Copiando tabla de enlaces de atributos"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_atributos_enlace"
        oCmd1.ExecuteNonQuery()

        ds = DATOS_TABLA("SELECT * FROM tpv_atributos_enlace")

        ' This insert carries only the two id columns, with no name column, and the source query
        ' has no ORDER BY.
        For Each Fila In ds.Tables(0).Rows
            oCmd1.CommandText = "INSERT INTO tpv_atributos_enlace SET id_atributo=?" & _
             ",id_atributos_grupos=?"
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("id_atributo", Fila("id_atributo"))
            oCmd1.Parameters.AddWithValue("id_atributos_grupos", Fila("id_atributos_grupos"))
            oCmd1.ExecuteNonQuery()
            ' lblDetalle shows id_atributo because the row has no descriptive column to display.
            ' Consecutive rows with the same id_atributo leave the label text unchanged.
            lblDetalle.Text = "Copiando enlace " & Fila("id_atributo")
            Application.DoEvents()
        Next Fila
        ds = Nothing


        'ATRIBUTOS_GRUPOS
        lblSync.Text = "Copiando tabla de grupos de atributos"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_atributos_grupos"
        oCmd1.ExecuteNonQuery()

        ds = DATOS_TABLA("SELECT * FROM tpv_atributos_grupos")

        For Each Fila In ds.Tables(0).Rows
            ' The columns match tpv_atributos, id and nombre. Unlike that section, the source
            ' query here has no ORDER BY.
            oCmd1.CommandText = "INSERT INTO tpv_atributos_grupos SET id=?" & _
             ",nombre=?"
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("id", Fila("id"))
            oCmd1.Parameters.AddWithValue("nombre", Fila("nombre"))
            oCmd1.ExecuteNonQuery()
            lblDetalle.Text = "Copiando grupo " & Fila("nombre")
            Application.DoEvents()
        Next Fila
        ds = Nothing

        'CATEGORIES
        lblSync.Text = "Copiando tabla de categorías"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_categorias"
        oCmd1.ExecuteNonQuery()

        ' Categories are read sorted by nombre, so the label walks through them alphabetically.
        ds = DATOS_TABLA("SELECT * FROM tpv_categorias ORDER BY nombre")

        For Each Fila In ds.Tables(0).Rows
            ' Three ? marks are matched by three values: id, nombre and prestashop, all bound
            ' without conversion.
            oCmd1.CommandText = "INSERT INTO tpv_categorias SET id=?" & _
             ",nombre=?" & _
             ",prestashop=?"
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("id", Fila("id"))
            oCmd1.Parameters.AddWithValue("nombre", Fila("nombre"))
            oCmd1.Parameters.AddWithValue("prestashop", Fila("prestashop"))
            oCmd1.ExecuteNonQuery()
            lblDetalle.Text = "Copiando categoría " & Fila("nombre")
            Application.DoEvents()
        Next Fila
        ds = Nothing


        'CLIENTES
        lblSync.Text = "Copiando tabla de clientes"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_clientes"
        oCmd1.ExecuteNonQuery()

        ' The ORDER BY uses the capitalised Nombre, while most other sections write nombre. Both
        ' forms work, because MySQL does not treat column names as case-sensitive.
        ds = DATOS_TABLA("SELECT * FROM tpv_clientes ORDER BY Nombre")

        For Each Fila In ds.Tables(0).Rows
            oCmd1.CommandText = "INSERT INTO tpv_clientes SET Codigo= ?" & _
                               ",Nif= ?" & _
                               ",Nombre= ?" & _
                               ",Direccion= ?" & _
                               ",Direccion2= ?" & _
                               ",CPostal= ?" & _
                               ",Poblacion= ?" & _
                               ",Provincia= ?" & _
                               ",Mail= ?" & _
                               ",Telefono1= ?" & _
                               ",Telefono2= ?" & _
                               ",Fax= ?" & _
                               ",FormaPago= ?" & _
                               ",TipoIva= ?" & _
                               ",DiaPago1= ?" & _
                               ",DiaPago2= ?" & _
                               ",DiaPago3= ?" & _
                               ",VtosAgosto= ?" & _
                               ",Entidad= ?" & _
                               ",Agencia= ?" & _
                               ",Digito= ?" & _
                               ",Cuenta= ?" & _
                               ",FacturaMail= ?" & _
                               ",NombreContacto= ?" & _
                               ",MailContacto= ?" & _
                               ",Telefono1Contacto= ?" & _
                               ",Telefono2Contacto= ?" & _
                               ",FaxContacto1= ?" & _
                               ",SaldoCartera= ?" & _
                               ",CuentaContable= ?" & _
                               ",Puntos= ?"
            ' The 31 values below match the 31 ? marks above, in the same order. Codigo is the
            ' only one read from a source column with a different name.
            oCmd1.Parameters.Clear()
            ' The local column Codigo takes the source column id.
            oCmd1.Parameters.AddWithValue("Codigo", Fila("id"))
            ' With 31 positional markers, leaving out one AddWithValue line here would leave the
            ' last ? without a value. The statement would then fail on the very first row, ending
            ' the backup with tpv_clientes already empty.
            oCmd1.Parameters.AddWithValue("Nif", Fila("Nif"))
            oCmd1.Parameters.AddWithValue("Nombre", Fila("Nombre"))
            oCmd1.Parameters.AddWithValue("Direccion", Fila("Direccion"))
            oCmd1.Parameters.AddWithValue("Direccion2", Fila("Direccion2"))
            oCmd1.Parameters.AddWithValue("CPostal", Fila("CPostal"))
            oCmd1.Parameters.AddWithValue("Poblacion", Fila("Poblacion"))
            oCmd1.Parameters.AddWithValue("Provincia", Fila("Provincia"))
            oCmd1.Parameters.AddWithValue("Mail", Fila("Mail"))
            oCmd1.Parameters.AddWithValue("Telefono1", Fila("Telefono1"))
            oCmd1.Parameters.AddWithValue("Telefono2", Fila("Telefono2"))
            oCmd1.Parameters.AddWithValue("Fax", Fila("Fax"))
            oCmd1.Parameters.AddWithValue("FormaPago", Fila("FormaPago"))
            oCmd1.Parameters.AddWithValue("TipoIva", Fila("TipoIva"))
            ' The three payment-day columns and VtosAgosto are bound as returned, with no
            ' MySqlNumero conversion.
            oCmd1.Parameters.AddWithValue("DiaPago1", Fila("DiaPago1"))
            oCmd1.Parameters.AddWithValue("DiaPago2", Fila("DiaPago2"))
            oCmd1.Parameters.AddWithValue("DiaPago3", Fila("DiaPago3"))
            oCmd1.Parameters.AddWithValue("VtosAgosto", Fila("VtosAgosto"))
            oCmd1.Parameters.AddWithValue("Entidad", Fila("Entidad"))
            oCmd1.Parameters.AddWithValue("Agencia", Fila("Agencia"))
            oCmd1.Parameters.AddWithValue("Digito", Fila("Digito"))
            oCmd1.Parameters.AddWithValue("Cuenta", Fila("Cuenta"))
            oCmd1.Parameters.AddWithValue("FacturaMail", Fila("FacturaMail"))
            oCmd1.Parameters.AddWithValue("NombreContacto", Fila("NombreContacto"))
            oCmd1.Parameters.AddWithValue("MailContacto", Fila("MailContacto"))
            oCmd1.Parameters.AddWithValue("Telefono1Contacto", Fila("Telefono1Contacto"))
            oCmd1.Parameters.AddWithValue("Telefono2Contacto", Fila("Telefono2Contacto"))
            oCmd1.Parameters.AddWithValue("FaxContacto1", Fila("FaxContacto1"))
            ' SaldoCartera is passed as DATOS_TABLA returned it. This section has no value that
            ' goes through MySqlNumero or FechaMySQL.
            oCmd1.Parameters.AddWithValue("SaldoCartera", Fila("SaldoCartera"))
            oCmd1.Parameters.AddWithValue("CuentaContable", Fila("CuentaContable"))
            oCmd1.Parameters.AddWithValue("Puntos", Fila("Puntos"))
            oCmd1.ExecuteNonQuery()
            ' The label uses Nombre, the column the source query sorts by, so the displayed names
            ' advance in alphabetical order.
            lblDetalle.Text = "Copiando cliente " & Fila("Nombre")
            Application.DoEvents()
        Next Fila
        ds = Nothing

        'COLORES DE CONDOR
        lblSync.Text = "Copiando tabla de colores de Cóndor"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_colores_condor"
        oCmd1.ExecuteNonQuery()
        ds = DATOS_TABLA("SELECT * FROM tpv_colores_condor ORDER BY nombre")
        For Each Fila In ds.Tables(0).Rows
            ' The six colour sections differ only in table name and label text. Each one clears
            ' the local table, reads the source sorted by nombre, and inserts two values per row.
            oCmd1.CommandText = "INSERT INTO tpv_colores_condor SET codigo=?,nombre=?"
            oCmd1.Parameters.Clear()
            ' The same renaming applies to every colour table from Cóndor to Tutto Piccolo: source
            ' id goes into local codigo. The mayoral colour table further down reads a source
            ' column named codigo instead.
            oCmd1.Parameters.AddWithValue("codigo", Fila("id"))
            oCmd1.Parameters.AddWithValue("nombre", Fila("nombre"))
            oCmd1.ExecuteNonQuery()
            lblDetalle.Text = "Copiando colores de Cóndor " & Fila("nombre")
            Application.DoEvents()
        Next Fila
        ds = Nothing


        'COLORES DE PEPE JEANS
        lblSync.Text = "Copiando tabla de colores de Pepe Jeans"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_colores_pepejeans"
        oCmd1.ExecuteNonQuery()

        ds = DATOS_TABLA("SELECT * FROM tpv_colores_pepejeans ORDER BY nombre")
        For Each Fila In ds.Tables(0).Rows
            ' The two-value insert here matches the previous colour section exactly. Only the
            ' table name in the DELETE, SELECT and INSERT differs, and all three must name the
            ' same table.
            oCmd1.CommandText = "INSERT INTO tpv_colores_pepejeans SET codigo=?,nombre=?"
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("codigo", Fila("id"))
            oCmd1.Parameters.AddWithValue("nombre", Fila("nombre"))
            oCmd1.ExecuteNonQuery()
            lblDetalle.Text = "Copiando colores de Pepe Jeans " & Fila("nombre")
            Application.DoEvents()
        Next Fila
        ds = Nothing


        'COLORES DE TIFFOSI
        lblSync.Text = "Copiando tabla de colores de Tiffosi"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_colores_tiffosi"
        oCmd1.ExecuteNonQuery()
        ds = DATOS_TABLA("SELECT * FROM tpv_colores_tiffosi ORDER BY nombre")
        For Each Fila In ds.Tables(0).Rows
            ' As in the other colour sections, the first ? is the local codigo and the second is
            ' nombre, bound in that order below.
            oCmd1.CommandText = "INSERT INTO tpv_colores_tiffosi SET codigo=?,nombre=?"
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("codigo", Fila("id"))
            oCmd1.Parameters.AddWithValue("nombre", Fila("nombre"))
            oCmd1.ExecuteNonQuery()
            lblDetalle.Text = "Copiando colores de Tiffosi " & Fila("nombre")
            Application.DoEvents()
        Next Fila
        ds = Nothing

        'COLORES DE TOMMY HILFIGER
        lblSync.Text = "Copiando tabla de colores de Tommy Hilfiger"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_colores_tommyhilfiger"
        oCmd1.ExecuteNonQuery()
        ds = DATOS_TABLA("SELECT * FROM tpv_colores_tommyhilfiger ORDER BY nombre")
        For Each Fila In ds.Tables(0).Rows
            ' Sorting by nombre means lblDetalle steps alphabetically through the colour names
            ' while this table is copied.
            oCmd1.CommandText = "INSERT INTO tpv_colores_tommyhilfiger SET codigo=?,nombre=?"
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("codigo", Fila("id"))
            oCmd1.Parameters.AddWithValue("nombre", Fila("nombre"))
            oCmd1.ExecuteNonQuery()
            lblDetalle.Text = "Copiando colores de Tommy Hilfiger " & Fila("nombre")
            Application.DoEvents()
        Next Fila
        ds = Nothing


        'COLORES DE TUC TUC
        lblSync.Text = "Copiando tabla de colores de Tuc Tuc"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_colores_tuctuc"
        oCmd1.ExecuteNonQuery()
        ds = DATOS_TABLA("SELECT * FROM tpv_colores_tuctuc ORDER BY nombre")
        For Each Fila In ds.Tables(0).Rows
            ' The DELETE, SELECT and INSERT of this section all name tpv_colores_tuctuc. Changing
            ' one of them without the others would empty one table and fill a different one.
            oCmd1.CommandText = "INSERT INTO tpv_colores_tuctuc SET codigo=?,nombre=?"
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("codigo", Fila("id"))
            oCmd1.Parameters.AddWithValue("nombre", Fila("nombre"))
            oCmd1.ExecuteNonQuery()
            lblDetalle.Text = "Copiando colores de Tuc Tuc " & Fila("nombre")
            Application.DoEvents()
        Next Fila
        ds = Nothing


        'COLORES DE TUTTO PICCOLO
        lblSync.Text = "Copiando tabla de colores de Tutto Piccolo"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_colores_tuttopiccolo"
        oCmd1.ExecuteNonQuery()

        ds = DATOS_TABLA("SELECT * FROM tpv_colores_tuttopiccolo ORDER BY nombre")
        For Each Fila In ds.Tables(0).Rows
            ' This is the last of the six colour sections that map the source id to the local
            ' codigo. The mayoral colour section further down differs in the source column it
            ' reads.
            oCmd1.CommandText = "INSERT INTO tpv_colores_tuttopiccolo SET codigo=?,nombre=?"
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("codigo", Fila("id"))
            oCmd1.Parameters.AddWithValue("nombre", Fila("nombre"))
            oCmd1.ExecuteNonQuery()
            lblDetalle.Text = "Copiando colores de Tutto Piccolo " & Fila("nombre")
            Application.DoEvents()
        Next Fila
        ds = Nothing


        'CONTADOR APERTURAS CAJON
        lblSync.Text = "Copiando tabla de contador aperturas cajón"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_contador_aperturas_cajon"
        oCmd1.ExecuteNonQuery()

        ' Rows are inserted in order of Fecha, oldest first. Rows that share a date keep whatever
        ' order the source gives them, because Hora is not part of the ORDER BY.
        ds = DATOS_TABLA("SELECT * FROM tpv_contador_aperturas_cajon ORDER BY Fecha")
        For Each Fila In ds.Tables(0).Rows
            oCmd1.CommandText = "INSERT INTO tpv_contador_aperturas_cajon SET " & _
                                "Fecha=?" & _
                                ",Hora=?" & _
                                ",Tienda=?"
            oCmd1.Parameters.Clear()
            ' Fecha goes through FechaMySQL, while Hora on the next line is bound as returned. The
            ' date and the time of day therefore travel as separate values, each converted its own
            ' way.
            oCmd1.Parameters.AddWithValue("Fecha", FechaMySQL(Fila("Fecha")))
            oCmd1.Parameters.AddWithValue("Hora", Fila("Hora"))
            oCmd1.Parameters.AddWithValue("Tienda", Fila("Tienda"))
            oCmd1.ExecuteNonQuery()
            ' The label shows the raw Fecha value, not the FechaMySQL form, so its text follows
            ' however the DataRow value converts to a string.
            lblDetalle.Text = "Copiando contador aperturas cajón " & Fila("Fecha")
            Application.DoEvents()
        Next Fila
        ds = Nothing


        'ETIQUETAS
        lblSync.Text = "Copiando tabla de etiquetas"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_etiquetas"
        oCmd1.ExecuteNonQuery()

        ds = DATOS_TABLA("SELECT * FROM tpv_etiquetas ORDER BY nombre")
        For Each Fila In ds.Tables(0).Rows
            ' This statement has twelve ? marks. The size and margin columns go through
            ' MySqlNumero, while filas, columnas and the two font columns are bound as returned.
            oCmd1.CommandText = "INSERT INTO tpv_etiquetas SET " & _
                                "nombre=?" & _
                                ",ancho=?" & _
                                ",alto=?" & _
                                ",filas=?" & _
                                ",columnas=?" & _
                                ",m_superior=?" & _
                                ",m_izquierdo=?" & _
                                ",m_inferior=?" & _
                                ",m_etiqueta_alto=?" & _
                                ",m_etiqueta_ancho=?" & _
                                ",fuente=?" & _
                                ",fuentebarras=?"
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("nombre", Fila("nombre"))
            ' ancho and alto are the second and third ? marks. They come right after nombre, with
            ' filas and columnas following, and the bound values keep that same sequence.
            oCmd1.Parameters.AddWithValue("ancho", MySqlNumero(Fila("ancho")))
            oCmd1.Parameters.AddWithValue("alto", MySqlNumero(Fila("alto")))
            oCmd1.Parameters.AddWithValue("filas", Fila("filas"))
            oCmd1.Parameters.AddWithValue("columnas", Fila("columnas"))
            oCmd1.Parameters.AddWithValue("m_superior", MySqlNumero(Fila("m_superior")))
            oCmd1.Parameters.AddWithValue("m_izquierdo", MySqlNumero(Fila("m_izquierdo")))
            oCmd1.Parameters.AddWithValue("m_inferior", MySqlNumero(Fila("m_inferior")))
            oCmd1.Parameters.AddWithValue("m_etiqueta_alto", MySqlNumero(Fila("m_etiqueta_alto")))
            oCmd1.Parameters.AddWithValue("m_etiqueta_ancho", MySqlNumero(Fila("m_etiqueta_ancho")))
            ' fuente and fuentebarras are the eleventh and twelfth values, matching the last two ?
            ' marks.
            oCmd1.Parameters.AddWithValue("fuente", Fila("fuente"))
            oCmd1.Parameters.AddWithValue("fuentebarras", Fila("fuentebarras"))
            oCmd1.ExecuteNonQuery()
            lblDetalle.Text = "Copiando etiquetas " & Fila("nombre")
            Application.DoEvents()
        Next Fila
        ds = Nothing

        'FORMASPAGO
        lblSync.Text = "Copiando tabla de formas de pago"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_formaspago"
        oCmd1.ExecuteNonQuery()

        ds = DATOS_TABLA("SELECT * FROM tpv_formaspago ORDER BY nombre")
        For Each Fila In ds.Tables(0).Rows
            ' The statement has 26 ? marks in all: Clave, Descripcion, twelve Plazo and twelve
            ' Dias.
            oCmd1.CommandText = "INSERT INTO tpv_formaspago SET Clave=?" & _
            ",Descripcion =?" & _
            ",Plazo1 =?" & _
            ",Plazo2 =?" & _
            ",Plazo3 =?" & _
            ",Plazo4 =?" & _
            ",Plazo5 =?" & _
            ",Plazo6 =?" & _
            ",Plazo7 =?" & _
            ",Plazo8 =?" & _
            ",Plazo9 =?" & _
            ",Plazo10 =?" & _
            ",Plazo11 =?" & _
            ",Plazo12 =?" & _
            ",Dias1 =?" & _
            ",Dias2 =?" & _
            ",Dias3 =?" & _
            ",Dias4 =?" & _
            ",Dias5 =?" & _
            ",Dias6 =?" & _
            ",Dias7 =?" & _
            ",Dias8 =?" & _
            ",Dias9 =?" & _
            ",Dias10 =?" & _
            ",Dias11 =?" & _
            ",Dias12 =?"
            ' Parameters follow the ? marks: Clave, Descripcion, Plazo1 to Plazo12, then Dias1 to
            ' Dias12. Interleaving the Plazo and Dias entries would shift every value after the
            ' first swap.
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("Clave", Fila("Clave"))
            oCmd1.Parameters.AddWithValue("Descripcion", Fila("Descripcion"))
            ' Every Plazo and Dias value goes through MySqlNumero, so all 24 of these numeric
            ' columns are converted the same way as coste and pvp in other sections.
            oCmd1.Parameters.AddWithValue("Plazo1", MySqlNumero(Fila("Plazo1")))
            oCmd1.Parameters.AddWithValue("Plazo2", MySqlNumero(Fila("Plazo2")))
            oCmd1.Parameters.AddWithValue("Plazo3", MySqlNumero(Fila("Plazo3")))
            oCmd1.Parameters.AddWithValue("Plazo4", MySqlNumero(Fila("Plazo4")))
            oCmd1.Parameters.AddWithValue("Plazo5", MySqlNumero(Fila("Plazo5")))
            oCmd1.Parameters.AddWithValue("Plazo6", MySqlNumero(Fila("Plazo6")))
            oCmd1.Parameters.AddWithValue("Plazo7", MySqlNumero(Fila("Plazo7")))
            oCmd1.Parameters.AddWithValue("Plazo8", MySqlNumero(Fila("Plazo8")))
            oCmd1.Parameters.AddWithValue("Plazo9", MySqlNumero(Fila("Plazo9")))
            oCmd1.Parameters.AddWithValue("Plazo10", MySqlNumero(Fila("Plazo10")))
            oCmd1.Parameters.AddWithValue("Plazo11", MySqlNumero(Fila("Plazo11")))
            oCmd1.Parameters.AddWithValue("Plazo12", MySqlNumero(Fila("Plazo12")))
            oCmd1.Parameters.AddWithValue("Dias1", MySqlNumero(Fila("Dias1")))
            oCmd1.Parameters.AddWithValue("Dias2", MySqlNumero(Fila("Dias2")))
            oCmd1.Parameters.AddWithValue("Dias3", MySqlNumero(Fila("Dias3")))
            oCmd1.Parameters.AddWithValue("Dias4", MySqlNumero(Fila("Dias4")))
            oCmd1.Parameters.AddWithValue("Dias5", MySqlNumero(Fila("Dias5")))
            oCmd1.Parameters.AddWithValue("Dias6", MySqlNumero(Fila("Dias6")))
            oCmd1.Parameters.AddWithValue("Dias7", MySqlNumero(Fila("Dias7")))
            oCmd1.Parameters.AddWithValue("Dias8", MySqlNumero(Fila("Dias8")))
            oCmd1.Parameters.AddWithValue("Dias9", MySqlNumero(Fila("Dias9")))
            oCmd1.Parameters.AddWithValue("Dias10", MySqlNumero(Fila("Dias10")))
            oCmd1.Parameters.AddWithValue("Dias11", MySqlNumero(Fila("Dias11")))
            oCmd1.Parameters.AddWithValue("Dias12", MySqlNumero(Fila("Dias12")))
            oCmd1.ExecuteNonQuery()
            ' The label uses Descripcion, since Clave and the numeric columns carry no readable
            ' name.
            lblDetalle.Text = "Copiando forma de pago " & Fila("Descripcion")
            Application.DoEvents()
        Next Fila
        ds = Nothing

        'INVENTARIO
        lblSync.Text = "Copiando tabla de inventario"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_inventario"
        oCmd1.ExecuteNonQuery()

        ' The inventory source is read without ORDER BY or WHERE, so rows for every shop are
        ' copied, in the order DATOS_TABLA returns them.
        ds = DATOS_TABLA("SELECT * FROM tpv_inventario")
        For Each Fila In ds.Tables(0).Rows
            ' This statement has eleven ? marks, and the first one, id, is filled from a
            ' differently named source column.
            oCmd1.CommandText = "INSERT INTO tpv_inventario SET id=?" & _
                               ",ean13=?" & _
                               ",nombre=?" & _
                               ",cantidad=?" & _
                               ",categoria=?" & _
                               ",tienda=?" & _
                               ",referencia=?" & _
                               ",atributos=?" & _
                               ",pvp=?" & _
                               ",proveedor=?" & _
                               ",temporada=?"
            oCmd1.Parameters.Clear()
            ' The local column id takes the source column filas.
            oCmd1.Parameters.AddWithValue("id", Fila("filas"))
            oCmd1.Parameters.AddWithValue("ean13", Fila("ean13"))
            oCmd1.Parameters.AddWithValue("nombre", Fila("nombre"))
            oCmd1.Parameters.AddWithValue("cantidad", Fila("cantidad"))
            oCmd1.Parameters.AddWithValue("categoria", Fila("categoria"))
            oCmd1.Parameters.AddWithValue("tienda", Fila("tienda"))
            oCmd1.Parameters.AddWithValue("referencia", Fila("referencia"))
            oCmd1.Parameters.AddWithValue("atributos", Fila("atributos"))
            ' pvp is bound here as DATOS_TABLA returned it, without MySqlNumero. A change to how
            ' pvp is converted in other sections does not reach this one.
            oCmd1.Parameters.AddWithValue("pvp", Fila("pvp"))
            oCmd1.Parameters.AddWithValue("proveedor", Fila("proveedor"))
            oCmd1.Parameters.AddWithValue("temporada", Fila("temporada"))
            oCmd1.ExecuteNonQuery()
            lblDetalle.Text = "Copiando inventario, producto " & Fila("nombre")
            Application.DoEvents()
        Next Fila
        ds = Nothing

        'LOG
        lblSync.Text = "Copiando tabla de log"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_log"
        oCmd1.ExecuteNonQuery()

        ' Only id and hora are written for each log row. Any other columns the local table has are
        ' not set by this INSERT.
        ds = DATOS_TABLA("SELECT * FROM tpv_log")
        For Each Fila In ds.Tables(0).Rows
            oCmd1.CommandText = "INSERT INTO tpv_log SET id=?" & _
                               ",hora=?"
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("id", Fila("id"))
            oCmd1.Parameters.AddWithValue("hora", Fila("hora"))
            oCmd1.ExecuteNonQuery()
            ' The label text is fixed, so lblDetalle stays the same from row to row in this
            ' section. The per-row DoEvents still keeps the form responsive.
            lblDetalle.Text = "Copiando log"
            Application.DoEvents()
        Next Fila
        ds = Nothing


        'MAYORAL COLORES
        lblSync.Text = "Copiando tabla de colores de mayoral"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_mayoral_colores"
        oCmd1.ExecuteNonQuery()

        ' The source query has no ORDER BY, unlike the other colour sections.
        ds = DATOS_TABLA("SELECT * FROM tpv_mayoral_colores")
        For Each Fila In ds.Tables(0).Rows
            oCmd1.CommandText = "INSERT INTO tpv_mayoral_colores SET codigo=?" & _
                               ",nombre=?"
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("codigo", Fila("codigo"))
            oCmd1.Parameters.AddWithValue("nombre", Fila("nombre"))
            oCmd1.ExecuteNonQuery()
            ' lblDetalle shows nombre, the second of the two values inserted.
            lblDetalle.Text = "Copiando colores de mayoral " & Fila("nombre")
            Application.DoEvents()
        Next Fila
        ds = Nothing


        'MAYORAL PRODUCTOS
        lblSync.Text = "Copiando tabla de productos de mayoral"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_mayoral_productos"
        oCmd1.ExecuteNonQuery()

        ds = DATOS_TABLA("SELECT * FROM tpv_mayoral_productos")
        For Each Fila In ds.Tables(0).Rows
            ' This statement has nine ? marks. pvp and coste go through MySqlNumero; codart,
            ' ean13, descripcion, familia, cantidad, color and talla are bound as returned.
            oCmd1.CommandText = "INSERT INTO tpv_mayoral_productos SET codart=?" & _
                                ",ean13=?" & _
                                ",descripcion=?" & _
                                ",pvp=?" & _
                                ",familia=?" & _
                                ",cantidad=?" & _
                                ",coste=?" & _
                                ",color=?" & _
                                ",talla=?"
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("codart", Fila("codart"))
            oCmd1.Parameters.AddWithValue("ean13", Fila("ean13"))
            oCmd1.Parameters.AddWithValue("descripcion", Fila("descripcion"))
            ' pvp is the fourth value and coste the seventh, matching their positions among the
            ' nine ? marks.
            oCmd1.Parameters.AddWithValue("pvp", MySqlNumero(Fila("pvp")))
            oCmd1.Parameters.AddWithValue("familia", Fila("familia"))
            oCmd1.Parameters.AddWithValue("cantidad", Fila("cantidad"))
            oCmd1.Parameters.AddWithValue("coste", MySqlNumero(Fila("coste")))
            oCmd1.Parameters.AddWithValue("color", Fila("color"))
            oCmd1.Parameters.AddWithValue("talla", Fila("talla"))
            oCmd1.ExecuteNonQuery()
            ' The label uses descripcion, the only free-text column in this table.
            lblDetalle.Text = "Copiando productos de mayoral " & Fila("descripcion")
            Application.DoEvents()
        Next Fila
        ds = Nothing


        'MAYORAL PRECIOS
        lblSync.Text = "Copiando tabla de precios de mayoral"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_mayoral_precios"
        oCmd1.ExecuteNonQuery()

        ds = DATOS_TABLA("SELECT * FROM tpv_mayoral_precios")
        For Each Fila In ds.Tables(0).Rows
            oCmd1.CommandText = "INSERT INTO tpv_mayoral_precios SET codart=?" & _
                                ",PVP=?"
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("codart", Fila("codart"))
            ' PVP is written in capitals both in the SQL and in Fila. MySQL matches the column
            ' regardless of case, and a DataRow lookup by name falls back to a case-insensitive
            ' match when no exact match exists.
            oCmd1.Parameters.AddWithValue("PVP", MySqlNumero(Fila("PVP")))
            oCmd1.ExecuteNonQuery()
            ' Each row is labelled by codart, the only column here other than the price.
            lblDetalle.Text = "Copiando precios de mayoral " & Fila("codart")
            Application.DoEvents()
        Next Fila
        ds = Nothing

        'MOV_EFECTIVO
        lblSync.Text = "Copiando tabla de movimientos de efectivo"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_mov_efectivo"
        oCmd1.ExecuteNonQuery()

        ds = DATOS_TABLA("SELECT * FROM tpv_mov_efectivo")
        For Each Fila In ds.Tables(0).Rows
            ' This statement has five ? marks: Fecha, Hora, Motivo, Importe and Tienda, bound
            ' below in that order.
            oCmd1.CommandText = "INSERT INTO tpv_mov_efectivo SET Fecha=?" & _
                                ",Hora=?" & _
                                ",Motivo=?" & _
                                ",Importe=?" & _
                                ",Tienda=?"
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("Fecha", FechaMySQL(Fila("Fecha")))
            oCmd1.Parameters.AddWithValue("Hora", Fila("Hora"))
            oCmd1.Parameters.AddWithValue("Motivo", Fila("Motivo"))
            ' Importe is the only value in this section that goes through MySqlNumero. Fecha goes
            ' through FechaMySQL, and Hora, Motivo and Tienda pass unchanged.
            oCmd1.Parameters.AddWithValue("Importe", MySqlNumero(Fila("Importe")))
            oCmd1.Parameters.AddWithValue("Tienda", Fila("Tienda"))
            oCmd1.ExecuteNonQuery()
            ' The label shows Motivo, so several movements with the same reason look identical on
            ' screen as they are copied.
            lblDetalle.Text = "Copiando movimientos de efectivo " & Fila("Motivo")
            Application.DoEvents()
        Next Fila
        ds = Nothing


        'MOV_ENTRADA
        lblSync.Text = "Copiando tabla de movimientos de entrada"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_mov_entrada"
        oCmd1.ExecuteNonQuery()

        ds = DATOS_TABLA("SELECT * FROM tpv_mov_entrada")
        For Each Fila In ds.Tables(0).Rows
            ' This statement has thirteen ? marks. It mixes one date, five amounts converted by
            ' MySqlNumero, and seven values passed unchanged.
            oCmd1.CommandText = "INSERT INTO tpv_mov_entrada SET IdProveedor=?" & _
             ",Proveedor=?" & _
             ",Albaran=?" & _
             ",FechaEntrada=?" & _
             ",ImporteAlbaran=?" & _
             ",IVAalbaran=?" & _
             ",TotalAlbaran=?" & _
             ",CodBarras=?" & _
             ",Producto=?" & _
             ",Coste=?" & _
             ",Cantidad=?" & _
             ",PVP=?" & _
             ",Tienda=?"
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("IdProveedor", Fila("IdProveedor"))
            oCmd1.Parameters.AddWithValue("Proveedor", Fila("Proveedor"))
            oCmd1.Parameters.AddWithValue("Albaran", Fila("Albaran"))
            ' FechaEntrada is both the fourth ? and the fourth value bound. The three amounts that
            ' follow, ImporteAlbaran, IVAalbaran and TotalAlbaran, are the fifth to seventh.
            oCmd1.Parameters.AddWithValue("FechaEntrada", FechaMySQL(Fila("FechaEntrada")))
            oCmd1.Parameters.AddWithValue("ImporteAlbaran", MySqlNumero(Fila("ImporteAlbaran")))
            oCmd1.Parameters.AddWithValue("IVAalbaran", MySqlNumero(Fila("IVAalbaran")))
            oCmd1.Parameters.AddWithValue("TotalAlbaran", MySqlNumero(Fila("TotalAlbaran")))
            oCmd1.Parameters.AddWithValue("CodBarras", Fila("CodBarras"))
            oCmd1.Parameters.AddWithValue("Producto", Fila("Producto"))
            oCmd1.Parameters.AddWithValue("Coste", MySqlNumero(Fila("Coste")))
            ' Cantidad sits between Coste and PVP and is bound without MySqlNumero, unlike the two
            ' amounts around it.
            oCmd1.Parameters.AddWithValue("Cantidad", Fila("Cantidad"))
            oCmd1.Parameters.AddWithValue("PVP", MySqlNumero(Fila("PVP")))
            oCmd1.Parameters.AddWithValue("Tienda", Fila("Tienda"))
            oCmd1.ExecuteNonQuery()
            lblDetalle.Text = "Copiando movimientos de entrada " & Fila("Producto")
            Application.DoEvents()
        Next Fila
        ds = Nothing


        'PANTALLAS
        lblSync.Text = "Copiando tabla de pantallas"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_pantallas"
        oCmd1.ExecuteNonQuery()

        ds = DATOS_TABLA("SELECT * FROM tpv_pantallas")
        For Each Fila In ds.Tables(0).Rows
            ' This statement has twelve ? marks: Tienda, Identificador and Orden, then Grid0 to
            ' Grid6, then CodCliente and CodVendedor.
            oCmd1.CommandText = "INSERT INTO tpv_pantallas SET Tienda=?" & _
             ",Identificador=?" & _
             ",Orden=?" & _
             ",Grid0=?" & _
             ",Grid1=?" & _
             ",Grid2=?" & _
             ",Grid3=?" & _
             ",Grid4=?" & _
             ",Grid5=?" & _
             ",Grid6=?" & _
             ",CodCliente=?" & _
             ",CodVendedor=?"
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("Tienda", Fila("Tienda"))
            oCmd1.Parameters.AddWithValue("Identificador", Fila("Identificador"))
            oCmd1.Parameters.AddWithValue("Orden", Fila("Orden"))
            ' The seven Grid columns run from Grid0 to Grid6 in both lists and are bound without
            ' any conversion.
            oCmd1.Parameters.AddWithValue("Grid0", Fila("Grid0"))
            oCmd1.Parameters.AddWithValue("Grid1", Fila("Grid1"))
            oCmd1.Parameters.AddWithValue("Grid2", Fila("Grid2"))
            oCmd1.Parameters.AddWithValue("Grid3", Fila("Grid3"))
            oCmd1.Parameters.AddWithValue("Grid4", Fila("Grid4"))
            oCmd1.Parameters.AddWithValue("Grid5", Fila("Grid5"))
            oCmd1.Parameters.AddWithValue("Grid6", Fila("Grid6"))
            oCmd1.Parameters.AddWithValue("CodCliente", Fila("CodCliente"))
            oCmd1.Parameters.AddWithValue("CodVendedor", Fila("CodVendedor"))

            oCmd1.ExecuteNonQuery()
            ' The label shows Identificador for each screen row.
            lblDetalle.Text = "Copiando pantallas " & Fila("Identificador")
            Application.DoEvents()
        Next Fila
        ds = Nothing


        'PARAMETROS
        lblSync.Text = "Copiando tabla de parámetros"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_parametros"
        oCmd1.ExecuteNonQuery()

        ds = DATOS_TABLA("SELECT * FROM tpv_parametros")
        For Each Fila In ds.Tables(0).Rows
            ' The source query has no WHERE, so every parameter row is copied. Because the label
            ' below does not change per row, several rows look like one on screen.
            oCmd1.CommandText = "INSERT INTO tpv_parametros SET TipoIva1=?" & _
                  ",TipoIva2=?" & _
                  ",TipoIva3=?" & _
                  ",TipoIva4=?" & _
                  ",TipoIva5=?" & _
                  ",TipoRE1=?" & _
                  ",TipoRE2=?" & _
                  ",TipoRE3=?" & _
                  ",TipoRE4=?" & _
                  ",TipoRE5=?" & _
                  ",NumeroTicket=?" & _
                  ",LogoTicket=?" & _
                  ",Cabecera1=?" & _
                  ",Cabecera2=?" & _
                  ",Cabecera3=?" & _
                  ",Cabecera4=?" & _
                  ",Cabecera5=?" & _
                  ",Pie1=?" & _
                  ",Pie2=?" & _
                  ",Pie3=?" & _
                  ",Pie4=?" & _
                  ",Pie5=?" & _
                  ",Pie6=?" & _
                  ",Pie7=?" & _
                  ",Pie8=?" & _
                  ",Impresora=?" & _
                  ",CopiasVales=?" & _
                  ",CopiasConTarjeta=?" & _
                  ",fecha_sincronizacion=?" & _
                  ",referencia_ventas=?" & _
                  ",DobleTicket=?" & _
                  ",temporada=?"
            ' The 32 values below match the 32 ? marks above, in the same order. The five TipoIva
            ' and five TipoRE values go through MySqlNumero, and fecha_sincronizacion goes through
            ' FechaMySQL.
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("TipoIva1", MySqlNumero(Fila("TipoIva1")))
            oCmd1.Parameters.AddWithValue("TipoIva2", MySqlNumero(Fila("TipoIva2")))
            oCmd1.Parameters.AddWithValue("TipoIva3", MySqlNumero(Fila("TipoIva3")))
            oCmd1.Parameters.AddWithValue("TipoIva4", MySqlNumero(Fila("TipoIva4")))
            oCmd1.Parameters.AddWithValue("TipoIva5", MySqlNumero(Fila("TipoIva5")))
            oCmd1.Parameters.AddWithValue("TipoRE1", MySqlNumero(Fila("TipoRE1")))
            oCmd1.Parameters.AddWithValue("TipoRE2", MySqlNumero(Fila("TipoRE2")))
            oCmd1.Parameters.AddWithValue("TipoRE3", MySqlNumero(Fila("TipoRE3")))
            oCmd1.Parameters.AddWithValue("TipoRE4", MySqlNumero(Fila("TipoRE4")))
            oCmd1.Parameters.AddWithValue("TipoRE5", MySqlNumero(Fila("TipoRE5")))
            ' NumeroTicket is the eleventh value, right after the ten rate columns converted by
            ' MySqlNumero.
            oCmd1.Parameters.AddWithValue("NumeroTicket", Fila("NumeroTicket"))
            oCmd1.Parameters.AddWithValue("LogoTicket", Fila("LogoTicket"))
            oCmd1.Parameters.AddWithValue("Cabecera1", Fila("Cabecera1"))
            oCmd1.Parameters.AddWithValue("Cabecera2", Fila("Cabecera2"))
            oCmd1.Parameters.AddWithValue("Cabecera3", Fila("Cabecera3"))
            oCmd1.Parameters.AddWithValue("Cabecera4", Fila("Cabecera4"))
            oCmd1.Parameters.AddWithValue("Cabecera5", Fila("Cabecera5"))
            oCmd1.Parameters.AddWithValue("Pie1", Fila("Pie1"))
            oCmd1.Parameters.AddWithValue("Pie2", Fila("Pie2"))
            oCmd1.Parameters.AddWithValue("Pie3", Fila("Pie3"))
            oCmd1.Parameters.AddWithValue("Pie4", Fila("Pie4"))
            oCmd1.Parameters.AddWithValue("Pie5", Fila("Pie5"))
            oCmd1.Parameters.AddWithValue("Pie6", Fila("Pie6"))
            oCmd1.Parameters.AddWithValue("Pie7", Fila("Pie7"))
            oCmd1.Parameters.AddWithValue("Pie8", Fila("Pie8"))
            oCmd1.Parameters.AddWithValue("Impresora", Fila("Impresora"))
            oCmd1.Parameters.AddWithValue("CopiasVales", Fila("CopiasVales"))
            oCmd1.Parameters.AddWithValue("CopiasConTarjeta", Fila("CopiasConTarjeta"))
            ' fecha_sincronizacion is copied as the source holds it. This method does not set it
            ' to the time of this backup.
            oCmd1.Parameters.AddWithValue("fecha_sincronizacion", FechaMySQL(Fila("fecha_sincronizacion")))
            oCmd1.Parameters.AddWithValue("referencia_ventas", Fila("referencia_ventas"))
            oCmd1.Parameters.AddWithValue("DobleTicket", Fila("DobleTicket"))
            oCmd1.Parameters.AddWithValue("temporada", Fila("temporada"))

            oCmd1.ExecuteNonQuery()
            ' The label text has no row value in it, so it stays fixed for as long as this table
            ' is being copied.
            lblDetalle.Text = "Copiando parámetros "
            Application.DoEvents()
        Next Fila
        ds = Nothing

        'PENDIENTES
        lblSync.Text = "Copiando tabla de pendientes de pago"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_pendientes"
        oCmd1.ExecuteNonQuery()

        ds = DATOS_TABLA("SELECT * FROM tpv_pendientes")
        For Each Fila In ds.Tables(0).Rows
            ' This statement has ten ? marks: fecha, hora, vendedor, id_cliente, cliente, ticket,
            ' cod_barras, importe, pendiente and tienda.
            oCmd1.CommandText = "INSERT INTO tpv_pendientes SET fecha=?" & _
             ",hora=?" & _
             ",vendedor=?" & _
             ",id_cliente=?" & _
             ",cliente=?" & _
             ",ticket=?" & _
             ",cod_barras=?" & _
             ",importe=?" & _
             ",pendiente=?" & _
             ",tienda=?"
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("fecha", FechaMySQL(Fila("fecha")))
            oCmd1.Parameters.AddWithValue("hora", Fila("hora"))
            oCmd1.Parameters.AddWithValue("vendedor", Fila("vendedor"))
            oCmd1.Parameters.AddWithValue("id_cliente", Fila("id_cliente"))
            oCmd1.Parameters.AddWithValue("cliente", Fila("cliente"))
            oCmd1.Parameters.AddWithValue("ticket", Fila("ticket"))
            oCmd1.Parameters.AddWithValue("cod_barras", Fila("cod_barras"))
            ' importe and pendiente go through MySqlNumero. id_cliente and ticket are bound as
            ' returned.
            oCmd1.Parameters.AddWithValue("importe", MySqlNumero(Fila("importe")))
            oCmd1.Parameters.AddWithValue("pendiente", MySqlNumero(Fila("pendiente")))
            oCmd1.Parameters.AddWithValue("tienda", Fila("tienda"))
            oCmd1.ExecuteNonQuery()
            ' The label shows the cliente text, not id_cliente.
            lblDetalle.Text = "Copiando pendientes de pago " & Fila("cliente")
            Application.DoEvents()
        Next Fila
        ds = Nothing

        'PRECIOS TUCTUC
        lblSync.Text = "Copiando tabla de precios de TUCTUC"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_precios_tuctuc"
        oCmd1.ExecuteNonQuery()

        ds = DATOS_TABLA("SELECT * FROM tpv_precios_tuctuc")
        For Each Fila In ds.Tables(0).Rows
            ' This statement has two ? marks. Rows are keyed by ean13 and their price goes through
            ' MySqlNumero.
            oCmd1.CommandText = "INSERT INTO tpv_precios_tuctuc SET ean13=?" & _
                ",PVP=?"
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("ean13", Fila("ean13"))
            oCmd1.Parameters.AddWithValue("PVP", MySqlNumero(Fila("PVP")))
            oCmd1.ExecuteNonQuery()
            ' The label shows ean13, the only identifying column in this table.
            lblDetalle.Text = "Copiando precios de TUCTUC " & Fila("ean13")
            Application.DoEvents()
        Next Fila
        ds = Nothing


        'PRESTAMOS
        lblSync.Text = "Copiando tabla de préstamos"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_prestamos"
        oCmd1.ExecuteNonQuery()

        ds = DATOS_TABLA("SELECT * FROM tpv_prestamos")
        For Each Fila In ds.Tables(0).Rows
            ' tpv_prestamos is copied with the same twelve columns as tpv_pantallas. The two
            ' column lists are written out separately, so a change to one does not carry over to
            ' the other.
            oCmd1.CommandText = "INSERT INTO tpv_prestamos SET Tienda=?" & _
                   ",Identificador=?" & _
                   ",Orden=?" & _
                   ",Grid0=?" & _
                   ",Grid1=?" & _
                   ",Grid2=?" & _
                   ",Grid3=?" & _
                   ",Grid4=?" & _
                   ",Grid5=?" & _
                   ",Grid6=?" & _
                   ",CodCliente=?" & _
                   ",CodVendedor=?"
            oCmd1.Parameters.Clear()
            ' The bound values follow the same twelve-column order as in tpv_pantallas, and they
            ' must match this statement's own ? marks.
            oCmd1.Parameters.AddWithValue("Tienda", Fila("Tienda"))
            oCmd1.Parameters.AddWithValue("Identificador", Fila("Identificador"))
            oCmd1.Parameters.AddWithValue("Orden", Fila("Orden"))
            oCmd1.Parameters.AddWithValue("Grid0", Fila("Grid0"))
            oCmd1.Parameters.AddWithValue("Grid1", Fila("Grid1"))
            oCmd1.Parameters.AddWithValue("Grid2", Fila("Grid2"))
            oCmd1.Parameters.AddWithValue("Grid3", Fila("Grid3"))
            oCmd1.Parameters.AddWithValue("Grid4", Fila("Grid4"))
            oCmd1.Parameters.AddWithValue("Grid5", Fila("Grid5"))
            oCmd1.Parameters.AddWithValue("Grid6", Fila("Grid6"))
            oCmd1.Parameters.AddWithValue("CodCliente", Fila("CodCliente"))
            oCmd1.Parameters.AddWithValue("CodVendedor", Fila("CodVendedor"))

            oCmd1.ExecuteNonQuery()
            ' The label shows Identificador, just as in the tpv_pantallas section.
            lblDetalle.Text = "Copiando préstamos " & Fila("Identificador")
            Application.DoEvents()
        Next Fila
        ds = Nothing


        'PRODUCTOS
        lblSync.Text = "Copiando tabla de productos"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_productos"
        oCmd1.ExecuteNonQuery()

        ' Products are read sorted by nombre, so the label walks through product names
        ' alphabetically.
        ds = DATOS_TABLA("SELECT * FROM tpv_productos ORDER BY nombre")
        For Each Fila In ds.Tables(0).Rows
            ' This statement has sixteen ? marks. Here id is the second ?, after ean13, where most
            ' sections put id first, and the AddWithValue list below follows that same order.
            oCmd1.CommandText = "INSERT INTO tpv_productos SET ean13=?" & _
                                ",id=?" & _
                                ",nombre=?" & _
                                ",precio=?" & _
                                ",categoria=?" & _
                                ",proveedor=?" & _
                                ",IVA=?" & _
                                ",coste=?" & _
                                ",descripcion=?" & _
                                ",referencia=?" & _
                                ",temporada=?" & _
                                ",titulo=?" & _
                                ",descripcion_corta=?" & _
                                ",meta_titulo=?" & _
                                ",meta_descripcion=?" & _
                                ",fotos=?"
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("ean13", Fila("ean13"))
            oCmd1.Parameters.AddWithValue("id", Fila("id"))
            oCmd1.Parameters.AddWithValue("nombre", Fila("nombre"))
            ' precio and coste go through MySqlNumero. IVA, the seventh value, is bound as
            ' returned.
            oCmd1.Parameters.AddWithValue("precio", MySqlNumero(Fila("precio")))
            oCmd1.Parameters.AddWithValue("categoria", Fila("categoria"))
            oCmd1.Parameters.AddWithValue("proveedor", Fila("proveedor"))
            oCmd1.Parameters.AddWithValue("IVA", Fila("IVA"))
            oCmd1.Parameters.AddWithValue("coste", MySqlNumero(Fila("coste")))
            oCmd1.Parameters.AddWithValue("descripcion", Fila("descripcion"))
            oCmd1.Parameters.AddWithValue("referencia", Fila("referencia"))
            oCmd1.Parameters.AddWithValue("temporada", Fila("temporada"))
            oCmd1.Parameters.AddWithValue("titulo", Fila("titulo"))
            oCmd1.Parameters.AddWithValue("descripcion_corta", Fila("descripcion_corta"))
            oCmd1.Parameters.AddWithValue("meta_titulo", Fila("meta_titulo"))
            oCmd1.Parameters.AddWithValue("meta_descripcion", Fila("meta_descripcion"))
            ' Here fotos, descripcion and descripcion_corta are copied from the source, whereas
            ' the albaranes insert sets its columns of those names to empty strings.
            oCmd1.Parameters.AddWithValue("fotos", Fila("fotos"))
            oCmd1.ExecuteNonQuery()
            lblDetalle.Text = "Copiando producto " & Fila("nombre")
            Application.DoEvents()
        Next Fila
        ds = Nothing


        'PRODUCTOS_ALQUILADOS
        lblSync.Text = "Copiando tabla de alquiler de productos"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_productos_alquilados"
        oCmd1.ExecuteNonQuery()

        ds = DATOS_TABLA("SELECT * FROM tpv_productos_alquilados")
        For Each Fila In ds.Tables(0).Rows
            ' This statement has thirteen ? marks, from BarrasTicket through Caja. Only Fecha and
            ' PrecioVenta are converted.
            oCmd1.CommandText = "INSERT INTO tpv_productos_alquilados SET BarrasTicket=?" & _
                               ",Ticket=?" & _
                               ",Fecha=?" & _
                               ",Hora=?" & _
                               ",HoraDevolucion=?" & _
                               ",Cliente=?" & _
                               ",CodigoBarras=?" & _
                               ",Descripcion=?" & _
                               ",PrecioVenta=?" & _
                               ",Id=?" & _
                               ",Id_combinacion=?" & _
                               ",Tienda=?" & _
                               ",Caja=?"
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("BarrasTicket", Fila("BarrasTicket"))
            oCmd1.Parameters.AddWithValue("Ticket", Fila("Ticket"))
            ' Fecha goes through FechaMySQL, while Hora and HoraDevolucion, the next two values,
            ' are bound as returned.
            oCmd1.Parameters.AddWithValue("Fecha", FechaMySQL(Fila("Fecha")))
            oCmd1.Parameters.AddWithValue("Hora", Fila("Hora"))
            oCmd1.Parameters.AddWithValue("HoraDevolucion", Fila("HoraDevolucion"))
            oCmd1.Parameters.AddWithValue("Cliente", Fila("Cliente"))
            oCmd1.Parameters.AddWithValue("CodigoBarras", Fila("CodigoBarras"))
            oCmd1.Parameters.AddWithValue("Descripcion", Fila("Descripcion"))
            ' PrecioVenta is the ninth value and the only one that goes through MySqlNumero.
            oCmd1.Parameters.AddWithValue("PrecioVenta", MySqlNumero(Fila("PrecioVenta")))
            oCmd1.Parameters.AddWithValue("Id", Fila("Id"))
            oCmd1.Parameters.AddWithValue("Id_combinacion", Fila("Id_combinacion"))
            oCmd1.Parameters.AddWithValue("Tienda", Fila("Tienda"))
            oCmd1.Parameters.AddWithValue("Caja", Fila("Caja"))
            oCmd1.ExecuteNonQuery()
            lblDetalle.Text = "Copiando alquiler de producto " & Fila("Descripcion")
            Application.DoEvents()
        Next Fila
        ds = Nothing


        'PRODUCTOS_ATRIBUTOS
        lblSync.Text = "Copiando tabla de atributos de productos"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_productos_atributos"
        oCmd1.ExecuteNonQuery()

        ' Rows are read sorted by descripcion, so the label walks through the combinations in that
        ' order.
        ds = DATOS_TABLA("SELECT * FROM tpv_productos_atributos ORDER BY descripcion")
        For Each Fila In ds.Tables(0).Rows
            ' This statement has six ? marks. Only precio is converted; cantidad and the two ids
            ' pass as returned.
            oCmd1.CommandText = "INSERT INTO tpv_productos_atributos SET id_producto=?" & _
                                ",id_combinacion=?" & _
                                ",descripcion=?" & _
                                ",ean13=?" & _
                                ",cantidad=?" & _
                                ",precio=?"
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("id_producto", Fila("id_producto"))
            oCmd1.Parameters.AddWithValue("id_combinacion", Fila("id_combinacion"))
            oCmd1.Parameters.AddWithValue("descripcion", Fila("descripcion"))
            oCmd1.Parameters.AddWithValue("ean13", Fila("ean13"))
            oCmd1.Parameters.AddWithValue("cantidad", Fila("cantidad"))
            oCmd1.Parameters.AddWithValue("precio", MySqlNumero(Fila("precio")))
            oCmd1.ExecuteNonQuery()
            ' The label prefix is the same as in the tpv_atributos section, so only lblSync tells
            ' the two sections apart on screen.
            lblDetalle.Text = "Copiando atributo " & Fila("descripcion")
            Application.DoEvents()
        Next Fila
        ds = Nothing


        'PRODUCTOS_COMBINACION
        lblSync.Text = "Copiando tabla de combinaciones de productos"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_productos_combinacion"
        oCmd1.ExecuteNonQuery()

        ds = DATOS_TABLA("SELECT * FROM tpv_productos_combinacion")
        For Each Fila In ds.Tables(0).Rows
            ' This statement has three ? marks for three id columns, with no conversion. The names
            ' id_combinacion, id_atributo and id_gatributo must match the source columns exactly,
            ' apart from case.
            oCmd1.CommandText = "INSERT INTO tpv_productos_combinacion SET id_combinacion=?" & _
                                ",id_atributo=?" & _
                                ",id_gatributo=?"
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("id_combinacion", Fila("id_combinacion"))
            oCmd1.Parameters.AddWithValue("id_atributo", Fila("id_atributo"))
            oCmd1.Parameters.AddWithValue("id_gatributo", Fila("id_gatributo"))
            oCmd1.ExecuteNonQuery()
            ' The label shows id_combinacion, so the rows of one combination repeat the same text.
            lblDetalle.Text = "Copiando combinacion " & Fila("id_combinacion")
            Application.DoEvents()
        Next Fila
        ds = Nothing


        'PRODUCTOS_PUNTOS
        lblSync.Text = "Copiando tabla de puntos de productos"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_productos_puntos"
        oCmd1.ExecuteNonQuery()

        ds = DATOS_TABLA("SELECT * FROM tpv_productos_puntos")
        For Each Fila In ds.Tables(0).Rows
            ' This statement has eight ? marks: idcli, idprod, puntos, fecha, hora, vendedor,
            ' tienda and caja.
            oCmd1.CommandText = "INSERT INTO tpv_productos_puntos SET idcli=?" & _
                                ",idprod=?" & _
                                ",puntos=?" & _
                                ",fecha=?" & _
                                ",hora=?" & _
                                ",vendedor=?" & _
                                ",tienda=?" & _
                                ",caja=?"
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("idcli", Fila("idcli"))
            oCmd1.Parameters.AddWithValue("idprod", Fila("idprod"))
            oCmd1.Parameters.AddWithValue("puntos", Fila("puntos"))
            ' fecha is the fourth value and the only one converted in this section.
            oCmd1.Parameters.AddWithValue("fecha", FechaMySQL(Fila("fecha")))
            oCmd1.Parameters.AddWithValue("hora", Fila("hora"))
            oCmd1.Parameters.AddWithValue("vendedor", Fila("vendedor"))
            oCmd1.Parameters.AddWithValue("tienda", Fila("tienda"))
            oCmd1.Parameters.AddWithValue("caja", Fila("caja"))
            oCmd1.ExecuteNonQuery()
            ' The label shows idprod, so consecutive rows for the same product look the same on
            ' screen.
            lblDetalle.Text = "Copiando puntos de producto " & Fila("idprod")
            Application.DoEvents()
        Next Fila
        ds = Nothing


        'PRODUCTOS TIENDA
        lblSync.Text = "Copiando tabla de productos de tienda"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        ' MySQL accepts ORDER BY on a single-table DELETE. Without LIMIT it only sets the deletion
        ' order, and every row is still removed.
        oCmd1.CommandText = "DELETE FROM tpv_productos_tienda ORDER BY nombre"
        oCmd1.ExecuteNonQuery()

        ' Only rows whose tienda equals nTienda are read, but the DELETE above empties the whole
        ' local table. After this step the local table holds the current shop's rows alone.
        ds = DATOS_TABLA("SELECT * FROM tpv_productos_tienda WHERE tienda= '" & nTienda & "'")
        For Each Fila In ds.Tables(0).Rows
            ' This statement has seven ? marks, ending with descuento, which is bound as returned.
            oCmd1.CommandText = "INSERT INTO tpv_productos_tienda SET id=?" & _
             ",ean13=?" & _
             ",nombre=?" & _
             ",cantidad=?" & _
             ",categoria=?" & _
             ",tienda=?" & _
             ",descuento=?"
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("id", Fila("id"))
            oCmd1.Parameters.AddWithValue("ean13", Fila("ean13"))
            oCmd1.Parameters.AddWithValue("nombre", Fila("nombre"))
            oCmd1.Parameters.AddWithValue("cantidad", Fila("cantidad"))
            oCmd1.Parameters.AddWithValue("categoria", Fila("categoria"))
            ' tienda is copied from each source row. Because of the WHERE above, every row copied
            ' here carries the same tienda value.
            oCmd1.Parameters.AddWithValue("tienda", Fila("tienda"))
            oCmd1.Parameters.AddWithValue("descuento", Fila("descuento"))
            oCmd1.ExecuteNonQuery()
            ' The label text matches the tpv_productos section exactly, so only lblSync shows
            ' which of the two tables is being copied.
            lblDetalle.Text = "Copiando producto " & Fila("nombre")
            Application.DoEvents()
        Next Fila
        ds = Nothing


        'PROVEEDORES
        lblSync.Text = "Copiando tabla de proveedores"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_proveedores"
        oCmd1.ExecuteNonQuery()

        ds = DATOS_TABLA("SELECT * FROM tpv_proveedores")
        For Each Fila In ds.Tables(0).Rows
            ' This statement has two ? marks, Codigo and Nombre, and the source query has no ORDER
            ' BY.
            oCmd1.CommandText = "INSERT INTO tpv_proveedores SET Codigo=?" & _
             ",Nombre=?"
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("Codigo", Fila("Codigo"))
            oCmd1.Parameters.AddWithValue("Nombre", Fila("Nombre"))
            oCmd1.ExecuteNonQuery()
            ' The label shows Nombre.
            lblDetalle.Text = "Copiando proveedor " & Fila("Nombre")
            Application.DoEvents()
        Next Fila
        ds = Nothing


        'TIENDAS
        lblSync.Text = "Copiando tabla de tienda"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_tiendas"
        oCmd1.ExecuteNonQuery()

        ' Only the shop whose nombre equals nTienda is copied. This match is on nombre, while the
        ' shop products above match on the tienda column. If no shop has that name, the local
        ' tpv_tiendas ends up empty.
        ds = DATOS_TABLA("SELECT * FROM tpv_tiendas WHERE nombre= '" & nTienda & "'")
        For Each Fila In ds.Tables(0).Rows
            ' Every shop row whose nombre equals nTienda is inserted. If two source rows share
            ' that name, the loop runs twice and both rows are copied.
            oCmd1.CommandText = "INSERT INTO tpv_tiendas SET id=?" & _
             ",nombre=?" & _
             ",NumeroTicket=?" & _
             ",Cabecera1=?" & _
             ",Cabecera2=?" & _
             ",Cabecera3=?" & _
             ",Cabecera4=?" & _
             ",Cabecera5=?" & _
             ",Pie1=?" & _
             ",Pie2=?" & _
             ",Pie3=?" & _
             ",Pie4=?" & _
             ",Pie5=?" & _
             ",Pie6=?" & _
             ",Pie7=?" & _
             ",Pie8=?" & _
             ",Impresora=?" & _
             ",CopiasVales=?" & _
             ",CopiasConTarjeta=?"
            ' The 19 values below match the 19 ? marks above, in the same order.
            oCmd1.Parameters.Clear()
            ' The 19 values start with id and nombre, then NumeroTicket, five Cabecera lines,
            ' eight Pie lines, and finally Impresora and the two copy counts.
            oCmd1.Parameters.AddWithValue("id", Fila("id"))
            oCmd1.Parameters.AddWithValue("nombre", Fila("nombre"))
            oCmd1.Parameters.AddWithValue("NumeroTicket", Fila("NumeroTicket"))
            oCmd1.Parameters.AddWithValue("Cabecera1", Fila("Cabecera1"))
            oCmd1.Parameters.AddWithValue("Cabecera2", Fila("Cabecera2"))
            oCmd1.Parameters.AddWithValue("Cabecera3", Fila("Cabecera3"))
            oCmd1.Parameters.AddWithValue("Cabecera4", Fila("Cabecera4"))
            oCmd1.Parameters.AddWithValue("Cabecera5", Fila("Cabecera5"))
            oCmd1.Parameters.AddWithValue("Pie1", Fila("Pie1"))
            oCmd1.Parameters.AddWithValue("Pie2", Fila("Pie2"))
            oCmd1.Parameters.AddWithValue("Pie3", Fila("Pie3"))
            oCmd1.Parameters.AddWithValue("Pie4", Fila("Pie4"))
            oCmd1.Parameters.AddWithValue("Pie5", Fila("Pie5"))
            oCmd1.Parameters.AddWithValue("Pie6", Fila("Pie6"))
            oCmd1.Parameters.AddWithValue("Pie7", Fila("Pie7"))
            oCmd1.Parameters.AddWithValue("Pie8", Fila("Pie8"))
            oCmd1.Parameters.AddWithValue("Impresora", Fila("Impresora"))
            oCmd1.Parameters.AddWithValue("CopiasVales", Fila("CopiasVales"))
            oCmd1.Parameters.AddWithValue("CopiasConTarjeta", Fila("CopiasConTarjeta"))
            oCmd1.ExecuteNonQuery()
            ' The label shows the shop's nombre, which equals nTienda for every row copied here.
            lblDetalle.Text = "Copiando tienda " & Fila("nombre")
            Application.DoEvents()
        Next Fila
        ds = Nothing


        'USUARIOS
        lblSync.Text = "Copiando tabla de usuarios"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_usuarios"
        oCmd1.ExecuteNonQuery()

        ds = DATOS_TABLA("SELECT * FROM tpv_usuarios")
        For Each Fila In ds.Tables(0).Rows
            ' This statement has four ? marks: id, nombre, password and tipo. All four are copied
            ' without conversion.
            oCmd1.CommandText = "INSERT INTO tpv_usuarios SET id=?" & _
                                ",nombre=?" & _
                                ",password=?" & _
                                ",tipo=?"
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("id", Fila("id"))
            oCmd1.Parameters.AddWithValue("nombre", Fila("nombre"))
            oCmd1.Parameters.AddWithValue("password", Fila("password"))
            oCmd1.Parameters.AddWithValue("tipo", Fila("tipo"))
            oCmd1.ExecuteNonQuery()
            ' The label shows the user's nombre.
            lblDetalle.Text = "Copiando usuario " & Fila("nombre")
            Application.DoEvents()
        Next Fila
        ds = Nothing


        'VENDEDORES
        lblSync.Text = "Copiando tabla de vendedores"
        Application.DoEvents()

        oCmd1.Parameters.Clear()
        oCmd1.CommandText = "DELETE FROM tpv_vendedores"
        oCmd1.ExecuteNonQuery()

        ds = DATOS_TABLA("SELECT * FROM tpv_vendedores")
        For Each Fila In ds.Tables(0).Rows
            ' This statement has three ? marks. No shop filter is applied, so vendors of every
            ' shop are copied, unlike the shop-product and shop sections that filter on nTienda.
            oCmd1.CommandText = "INSERT INTO tpv_vendedores SET Codigo=?" & _
                               ",Descripcion=?" & _
                               ",Tienda=?"
            oCmd1.Parameters.Clear()
            oCmd1.Parameters.AddWithValue("Codigo", Fila("Codigo"))
            oCmd1.Parameters.AddWithValue("Descripcion", Fila("Descripcion"))
            oCmd1.Parameters.AddWithValue("Tienda", Fila("Tienda"))
            oCmd1.ExecuteNonQuery()
            ' The label shows Descripcion for each vendor.
            lblDetalle.Text = "Copiando vendedor " & Fila("Descripcion")
            Application.DoEvents()
        Next Fila
        ds = Nothing


        'FIN
        lblSync.Text = "Backup realizado con éxito"
        ' This DoEvents lets the success text paint before the timer is started and the connection
        ' is closed.
        Application.DoEvents()

        ' The success and failure paths both end by setting FlagReloj to 2 and starting Timer1 for
        ' 2000 ms, which is 2 seconds. Whatever the timer does with that flag therefore happens
        ' the same way after either outcome.
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True

        ' The connection is closed only here on the success path. Every step from Open up to this
        ' point runs on the one open connection.
        oConn.Close()

        ' Without this exit, the success path would fall through into Error1 and show a message
        ' box with an empty description and number 0.
        Exit Sub

' Execution reaches this label from any line after On Error GoTo, so oConn may or may not be open
' at this point.
Error1:
        ' Shows the error description followed by its number. Processing does not resume
        ' afterwards, so the remaining tables are not copied.
        MsgBox(Err.Description & " " & Err.Number, MsgBoxStyle.Critical)
        ' oConn is Nothing only if the error came before the connection object was assigned. An
        ' error raised by this Close while the handler is active is not caught here; it passes to
        ' the caller, and the timer lines below then do not run.
        If oConn IsNot Nothing Then oConn.Close()
        ' Matches the three lines at the end of the success path. Keep both sets in step if either
        ' one changes.
        FlagReloj = 2
        Timer1.Interval = 2000
        Timer1.Enabled = True
    End Sub

End Class
