' Creates and updates the MySQL schema of a point-of-sale database through the form's shared
' dbCommand, and shows each step in lblDetalle. Crear_Tablas calls Comprobar_Tablas, which issues
' one CREATE TABLE IF NOT EXISTS per table, patches tpv_csv, and then calls Modificar_Tablas to
' add missing columns and widen the barcode columns. Crear_Tablas then seeds the first user, the
' first payment method and the parameters row, each only when its table is empty. Every column
' check reads INFORMATION_SCHEMA through DATOS_TABLA, scoped by BaseDeDatos, and every change runs
' through ExecuteNonQuery on dbCommand, so its connection must be open before any of these methods
' is called. When all checks finish, Comprobar_Tablas sets FlagReloj and starts Timer1 for two
' seconds.
Partial Public Class Sincronizar
    Inherits Form

    ''' <summary>
    ''' Brings the schema up to date on every start and can be rerun safely. Each column step first
    ''' asks INFORMATION_SCHEMA.COLUMNS whether the column exists, and issues ALTER TABLE only when
    ''' that query returns no rows. Comprobar_Tablas, further down, calls it after its CREATE TABLE
    ''' IF NOT EXISTS statements, so the tables exist already, on a new database too.
    ''' Nothing is wrapped in Try or in a transaction, and MySQL commits each ALTER and CREATE on
    ''' its own. If one statement throws, the changes made before it stay, everything after it is
    ''' skipped, and Timer1 is never enabled.
    ''' </summary>
    Private Sub Modificar_Tablas()
        '- COMPROBAMOS TABLA DE PRODUCTOS
        '- DATOS NUEVOS
        lblDetalle.Text = "MODIFICANDO TABLA DE productos ..."
        ' DoEvents processes the pending window messages, so the label text set just above is
        ' painted before the first query blocks the thread. The same label-then-DoEvents pair
        ' opens each table group below.
        Application.DoEvents()

        '- NUEVOS DATOS EN PRODUCTOS
        Dim t_productos As New DataSet
        ' The TABLE_SCHEMA filter limits the check to the database named in BaseDeDatos. Without
        ' it, a tpv_productos table in another schema on the same server could return a row, and
        ' the ALTER here would be skipped. On a new database the CREATE in Comprobar_Tablas
        ' already includes descripcion and etiquetas, so these first two checks find their columns
        ' and change nothing.
        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_productos' AND COLUMN_NAME= 'descripcion' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        ' Only the row count of the first result table is read. That is why this query can select
        ' every column while the next one selects only COLUMN_NAME: both return one row when the
        ' column exists and zero when it does not.
        If t_productos.Tables(0).Rows.Count = 0 Then
            ' This TEXT column is added NOT NULL without a DEFAULT clause, like the other TEXT
            ' columns added below (fotos, descripcion_corta), while every VARCHAR and numeric
            ' column gets an explicit default.
            dbCommand.CommandText = "ALTER TABLE tpv_productos ADD descripcion TEXT NOT NULL"
            dbCommand.ExecuteNonQuery()
        End If
        ' Clearing the reference has no effect on the next check, which assigns a fresh result to
        ' t_productos anyway.
        t_productos = Nothing
        t_productos = DATOS_TABLA("SELECT COLUMN_NAME FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_productos' AND COLUMN_NAME= 'etiquetas' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            ' NOT NULL with an empty-string default gives '' to the rows that already exist, and
            ' later inserts that omit the column still succeed.
            dbCommand.CommandText = "ALTER TABLE tpv_productos ADD etiquetas VARCHAR(255) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
        End If
        t_productos = Nothing
        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_productos' AND COLUMN_NAME= 'prestashop' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            ' int(1) sets only a display width, so the column still holds the full INT range. The
            ' quoted '0' default becomes the number 0 on every product row already present.
            dbCommand.CommandText = "ALTER TABLE tpv_productos ADD prestashop int(1) NOT NULL default '0'"
            dbCommand.ExecuteNonQuery()
        End If
        t_productos = Nothing
        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_productos' AND COLUMN_NAME= 'referencia' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            ' referencia is VARCHAR(15) here and also in tpv_taras, tpv_inventario and
            ' tpv_categoriasadd, so all four tables share the same 15-character limit for a
            ' reference.
            dbCommand.CommandText = "ALTER TABLE tpv_productos ADD referencia VARCHAR(15) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
        End If
        t_productos = Nothing
        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_productos' AND COLUMN_NAME= 'temporada' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            ' The season column is six characters wide, the same width tpv_parametros and
            ' tpv_inventario get further down.
            dbCommand.CommandText = "ALTER TABLE tpv_productos ADD temporada VARCHAR(6) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
            ' DoEvents only keeps the window responsive here. The UPDATE still sees the new column
            ' because both statements run in order on the same command.
            Application.DoEvents()
            ' Runs only in the pass that creates the column. Every product already present gets
            ' the same literal, and products inserted later keep the empty default. On a new
            ' database tpv_productos is still empty at this point, so no row changes.
            dbCommand.CommandText = "UPDATE tpv_productos FIELDS SET Temporada ='<2017'"
            dbCommand.ExecuteNonQuery()
        End If
        t_productos = Nothing
        ' Four columns are added under the check for titulo alone. If a run stops after titulo is
        ' added but before the others, later runs find titulo and skip the whole block. A new
        ' column therefore needs its own check rather than a place inside this block, or databases
        ' that already have titulo would never get it.
        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_productos' AND COLUMN_NAME= 'titulo' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            ' The 70- and 160-character widths of titulo, meta_titulo and meta_descripcion match
            ' the columns of the same names added to tpv_albaranes further down.
            dbCommand.CommandText = "ALTER TABLE tpv_productos ADD titulo VARCHAR(70) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_productos ADD descripcion_corta TEXT NOT NULL"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_productos ADD meta_titulo VARCHAR(70) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_productos ADD meta_descripcion VARCHAR(160) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
        End If
        t_productos = Nothing
        ' fotos is not part of the CREATE for tpv_productos, so a new database gets it here on the
        ' first run.
        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_productos' AND COLUMN_NAME= 'fotos' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            dbCommand.CommandText = "ALTER TABLE tpv_productos ADD fotos TEXT NOT NULL"
            dbCommand.ExecuteNonQuery()
        End If
        t_productos = Nothing
        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_productos' AND COLUMN_NAME= 'marca' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            ' Product rows already present start with marca 0. On this table the column is int(5),
            ' while on tpv_albaranes it is int(11); both widths are display only.
            dbCommand.CommandText = "ALTER TABLE tpv_productos ADD marca int(5) NOT NULL default '0'"
            dbCommand.ExecuteNonQuery()
        End If
        t_productos = Nothing

        ' This price table is created in Comprobar_Tablas with only codart and PVP, so on a new
        ' database this check always finds coste missing and adds it on the first run. The
        ' variable keeps its products name even though the query targets another table; it only
        ' carries the result.
        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_mayoral_precios' AND COLUMN_NAME= 'coste' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            ' DOUBLE(5,2) keeps five digits, two of them after the point, so the largest cost it
            ' can hold is 999.99. The same ceiling applies to every DOUBLE(5,2) column in these
            ' tables.
            dbCommand.CommandText = "ALTER TABLE tpv_mayoral_precios ADD coste DOUBLE(5,2) NOT NULL DEFAULT 0.00"
            dbCommand.ExecuteNonQuery()
        End If
        t_productos = Nothing

        '- COMPROBAMOS TABLA DE PRODUCTOS TIENDA
        '- DESCUENTOS
        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_productos_tienda' AND COLUMN_NAME= 'descuento' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            dbCommand.CommandText = "ALTER TABLE tpv_productos_tienda ADD descuento int(5) NOT NULL default '0'"
            dbCommand.ExecuteNonQuery()
        End If
        t_productos = Nothing

        ' Each discount column has its own check. A run that fails between them still gets
        ' descuentoPVP added on the next run, because that column does not depend on descuento's
        ' check.
        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_productos_tienda' AND COLUMN_NAME= 'descuentoPVP' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            dbCommand.CommandText = "ALTER TABLE tpv_productos_tienda ADD descuentoPVP DOUBLE(5,2) NOT NULL DEFAULT 0.00"
            dbCommand.ExecuteNonQuery()
        End If
        t_productos = Nothing

        '- COMPROBAMOS TABLA DE CATEGORÍAS
        '- PRESTASHOP
        lblDetalle.Text = "MODIFICANDO TABLA DE categorías ..."
        Application.DoEvents()
        ' tpv_categorias is created with only id and nombre, so this flag is added on every new
        ' database.
        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_categorias' AND COLUMN_NAME= 'prestashop' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            ' The default here is 1, not 0 as for the same-named flag on tpv_productos. Categories
            ' already present start with the flag set, while products start with it cleared.
            dbCommand.CommandText = "ALTER TABLE tpv_categorias ADD prestashop int(1) NOT NULL default '1'"
            dbCommand.ExecuteNonQuery()
        End If

        '- COMPROBAMOS TABLA DE CLIENTES
        '- NUEVOS DATOS EN CLIENTE
        lblDetalle.Text = "MODIFICANDO TABLA DE clientes ..."
        Application.DoEvents()
        ' EurosPuntos is added both here and to tpv_parametros below with the same DOUBLE(15,2)
        ' type: 15 digits minus 2 decimals leaves up to 13 digits before the point.
        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_clientes' AND COLUMN_NAME= 'EurosPuntos' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            dbCommand.CommandText = "ALTER TABLE tpv_clientes ADD EurosPuntos DOUBLE(15,2) NOT NULL DEFAULT 0.00"
            dbCommand.ExecuteNonQuery()
        End If

        '- COMPROBAMOS TABLA DE ETIQUETAS
        '- CÓDIGO DE BARRAS
        lblDetalle.Text = "MODIFICANDO TABLA DE etiquetas ..."
        Application.DoEvents()
        ' fuentebarras sits beside the fuente column that the CREATE of tpv_etiquetas already
        ' defines. Label formats already present get 0.
        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_etiquetas' AND COLUMN_NAME= 'fuentebarras' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            dbCommand.CommandText = "ALTER TABLE tpv_etiquetas ADD fuentebarras int(11) NOT NULL default '0'"
            dbCommand.ExecuteNonQuery()
        End If

        '- COMPROBAMOS TABLA DE PARÁMETROS
        '- NÚMERO PEDIDO
        lblDetalle.Text = "PREPARANDO TABLA DE parámetros ..."
        Application.DoEvents()

        ' Each ALTER on tpv_parametros gives the row already present the column's default, so
        ' n_pedido starts at 0.
        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_parametros' AND COLUMN_NAME= 'n_pedido' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            dbCommand.CommandText = "ALTER TABLE tpv_parametros ADD n_pedido int(11) NOT NULL default '0'"
            dbCommand.ExecuteNonQuery()
        End If

        ' t_productos is not cleared before this check, and that changes nothing: the assignment
        ' replaces the previous result.
        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_parametros' AND COLUMN_NAME= 'EurosPuntos' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            dbCommand.CommandText = "ALTER TABLE tpv_parametros ADD EurosPuntos DOUBLE(15,2) NOT NULL DEFAULT 0.00"
            dbCommand.ExecuteNonQuery()
        End If
        t_productos = Nothing
        '- AÑADO FECHA SINCRONIZACION
        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_parametros' AND COLUMN_NAME= 'fecha_sincronizacion' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            ' This DATETIME NOT NULL column has no DEFAULT. The value it carries comes from the
            ' UPDATE that follows, which stamps it on every call.
            dbCommand.CommandText = "ALTER TABLE tpv_parametros ADD fecha_sincronizacion DATETIME NOT NULL"
            dbCommand.ExecuteNonQuery()
        End If
        ' Runs on every call, not only when the column was just added. Each schema check therefore
        ' stamps the client's current local time in yyyy-MM-dd HH:mm:ss form. On a new database
        ' tpv_parametros has no row yet, so nothing changes here, and Crear_Tablas later inserts
        ' the row with NOW().
        dbCommand.CommandText = "UPDATE tpv_parametros FIELDS SET fecha_sincronizacion= '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "'"
        dbCommand.ExecuteNonQuery()

        '- AÑADO FOTO PRESTASHOP
        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_parametros' AND COLUMN_NAME= 'foto_prestashop' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            ' The parameters row already present receives this literal as its value. The
            ' 17-character text fits the 50-character column.
            dbCommand.CommandText = "ALTER TABLE tpv_parametros ADD foto_prestashop VARCHAR(50) NOT NULL DEFAULT '-home_default.jpg'"
            dbCommand.ExecuteNonQuery()
        End If

        '- AÑADO SOLO ALQUILER
        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_parametros' AND COLUMN_NAME= 'solo_alquiler' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            ' A flag stored as int(1) with default 0, so the row already present starts cleared.
            dbCommand.CommandText = "ALTER TABLE tpv_parametros ADD solo_alquiler int(1) NOT NULL default '0'"
            dbCommand.ExecuteNonQuery()
        End If

        ' Stamps the time a second time, after more columns have been added. Each stamp reads Now
        ' at its own moment, so the stored value is the later one.
        dbCommand.CommandText = "UPDATE tpv_parametros FIELDS SET fecha_sincronizacion= '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "'"
        dbCommand.ExecuteNonQuery()

        '- COMPROBAMOS TABLA DE PARÁMETROS
        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_parametros' AND COLUMN_NAME= 'referencia_ventas' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            ' Another 0/1 style column with default 0. Its check is independent of the others, so
            ' it is added even when earlier parameter columns already existed.
            dbCommand.CommandText = "ALTER TABLE tpv_parametros ADD referencia_ventas int(1) NOT NULL default '0'"
            dbCommand.ExecuteNonQuery()
        End If

        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_parametros' AND COLUMN_NAME= 'DobleTicket' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            ' Default 0, so a database upgraded here keeps whatever behaviour the value 0 selects
            ' until someone changes it.
            dbCommand.CommandText = "ALTER TABLE tpv_parametros ADD DobleTicket int(1) NOT NULL default '0'"
            dbCommand.ExecuteNonQuery()
        End If

        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_parametros' AND COLUMN_NAME= 'temporada' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            dbCommand.CommandText = "ALTER TABLE tpv_parametros ADD temporada VARCHAR(6) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
            Application.DoEvents()
            ' Format(Now, "yyyy") gives the four-digit current year, which fits the six-character
            ' column. On a new database no parameters row exists yet, so this UPDATE changes
            ' nothing, and the row that Crear_Tablas inserts later keeps the empty default instead
            ' of the year.
            dbCommand.CommandText = "UPDATE tpv_parametros FIELDS SET temporada= '" & Format(Now, "yyyy") & "'"
            dbCommand.ExecuteNonQuery()
        End If

        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_parametros' AND COLUMN_NAME= 'LoginSMS' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            ' Four SMS columns are added under the check for LoginSMS only. Once LoginSMS exists,
            ' later runs skip the whole block, whatever happened to PassSMS, ClienteSMS and
            ' CuentaSMS in the run that added it.
            dbCommand.CommandText = "ALTER TABLE tpv_parametros ADD LoginSMS VARCHAR(15) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
            ' DoEvents between the ALTERs keeps the window repainting while MySQL rebuilds the
            ' table for each added column.
            Application.DoEvents()
            dbCommand.CommandText = "ALTER TABLE tpv_parametros ADD PassSMS VARCHAR(15) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
            Application.DoEvents()
            dbCommand.CommandText = "ALTER TABLE tpv_parametros ADD ClienteSMS VARCHAR(15) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
            Application.DoEvents()
            dbCommand.CommandText = "ALTER TABLE tpv_parametros ADD CuentaSMS VARCHAR(15) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
            Application.DoEvents()
        End If

        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_parametros' AND COLUMN_NAME= 'marcas' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            ' marcas gets default 0 on the parameters row already present.
            dbCommand.CommandText = "ALTER TABLE tpv_parametros ADD marcas int(11) NOT NULL default '0'"
            dbCommand.ExecuteNonQuery()
        End If

        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_parametros' AND COLUMN_NAME= 'redondeodto' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            ' redondeodto gets default 0 as well, so an upgraded database starts with the value 0
            ' until it is set.
            dbCommand.CommandText = "ALTER TABLE tpv_parametros ADD redondeodto int(11) NOT NULL default '0'"
            dbCommand.ExecuteNonQuery()
        End If

        ' Stores already present start this counter at 1, not 0, unlike the other numeric columns
        ' added in this method.
        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_tiendas' AND COLUMN_NAME= 'ContadorArqueos' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            dbCommand.CommandText = "ALTER TABLE tpv_tiendas ADD ContadorArqueos int(11) NOT NULL default '1'"
            dbCommand.ExecuteNonQuery()
        End If

        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_tiendas' AND COLUMN_NAME= 'Idioma' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            ' Stores already present receive this default text. The column allows 50 characters.
            dbCommand.CommandText = "ALTER TABLE tpv_tiendas ADD Idioma VARCHAR(50) NOT NULL default 'ESPAÑOL'"
            dbCommand.ExecuteNonQuery()
            Application.DoEvents()
        End If
        t_productos = Nothing

        ' Thirteen columns are added under the check for variable: variable itself plus one per
        ' month in calendar order. Each is DOUBLE(10,2), so it holds values up to 99999999.99 and
        ' defaults to 0.00. As with the other grouped blocks, only the first column is checked.
        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_tiendas' AND COLUMN_NAME= 'variable' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            dbCommand.CommandText = "ALTER TABLE tpv_tiendas ADD variable DOUBLE(10,2) NOT NULL DEFAULT 0.00"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_tiendas ADD enero DOUBLE(10,2) NOT NULL DEFAULT 0.00"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_tiendas ADD febrero DOUBLE(10,2) NOT NULL DEFAULT 0.00"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_tiendas ADD marzo DOUBLE(10,2) NOT NULL DEFAULT 0.00"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_tiendas ADD abril DOUBLE(10,2) NOT NULL DEFAULT 0.00"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_tiendas ADD mayo DOUBLE(10,2) NOT NULL DEFAULT 0.00"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_tiendas ADD junio DOUBLE(10,2) NOT NULL DEFAULT 0.00"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_tiendas ADD julio DOUBLE(10,2) NOT NULL DEFAULT 0.00"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_tiendas ADD agosto DOUBLE(10,2) NOT NULL DEFAULT 0.00"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_tiendas ADD septiembre DOUBLE(10,2) NOT NULL DEFAULT 0.00"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_tiendas ADD octubre DOUBLE(10,2) NOT NULL DEFAULT 0.00"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_tiendas ADD noviembre DOUBLE(10,2) NOT NULL DEFAULT 0.00"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_tiendas ADD diciembre DOUBLE(10,2) NOT NULL DEFAULT 0.00"
            dbCommand.ExecuteNonQuery()
        End If

        ' Pie9 to Pie16 continue the Pie1 to Pie8 columns of the CREATE, so tpv_tiendas ends up
        ' with sixteen 50-character Pie columns. The block is keyed on Pie9 only.
        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_tiendas' AND COLUMN_NAME= 'Pie9' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            dbCommand.CommandText = "ALTER TABLE tpv_tiendas ADD Pie9 VARCHAR(50) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_tiendas ADD Pie10 VARCHAR(50) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_tiendas ADD Pie11 VARCHAR(50) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_tiendas ADD Pie12 VARCHAR(50) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_tiendas ADD Pie13 VARCHAR(50) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_tiendas ADD Pie14 VARCHAR(50) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_tiendas ADD Pie15 VARCHAR(50) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_tiendas ADD Pie16 VARCHAR(50) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
            Application.DoEvents()
        End If
        t_productos = Nothing

        '- COMPROBAMOS TABLA DE TARAS
        '- REFERENCIA
        '- FECHA
        lblDetalle.Text = "PREPARANDO TABLA DE taras ..."
        Application.DoEvents()

        ' tpv_taras is created without referencia or fecha, so on a new database both this check
        ' and the next one add their column.
        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_taras' AND COLUMN_NAME= 'referencia' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            dbCommand.CommandText = "ALTER TABLE tpv_taras ADD referencia VARCHAR(15) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
        End If
        t_productos = Nothing

        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_taras' AND COLUMN_NAME= 'fecha' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            ' DATE NOT NULL without a default. Only rows present at this moment get a date, from
            ' the UPDATE that follows; nothing in this block dates rows inserted later.
            dbCommand.CommandText = "ALTER TABLE tpv_taras ADD fecha DATE NOT NULL"
            dbCommand.ExecuteNonQuery()
            Application.DoEvents()
            ' Now.Date drops the time of day before the value is handed to FechaMySQL, so every
            ' row already present gets the same day.
            dbCommand.CommandText = "UPDATE tpv_taras FIELDS SET fecha ='" & FechaMySQL(Now.Date) & "'"
            dbCommand.ExecuteNonQuery()

        End If
        t_productos = Nothing

        '- COMPROBAMOS TABLA DE TICKETS
        '- nueva columna EsAMEX
        lblDetalle.Text = "PREPARANDO TABLA DE tickets ..."
        Application.DoEvents()

        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_tickets' AND COLUMN_NAME= 'EsAMEX' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            ' The same column is added to tickets and to cancelled tickets in one block keyed on
            ' tpv_tickets. The two tables are created with identical definitions, and this keeps
            ' them matching.
            dbCommand.CommandText = "ALTER TABLE tpv_tickets ADD EsAMEX int(1) NOT NULL default '0'"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_tickets_cancelados ADD EsAMEX int(1) NOT NULL default '0'"
            dbCommand.ExecuteNonQuery()
        End If
        t_productos = Nothing

        '- COMPROBAMOS TABLA DE INVENTARIO
        '- nueva columna REFERENCIA y PVP
        lblDetalle.Text = "PREPARANDO TABLA DE inventario ..."
        Application.DoEvents()

        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_inventario' AND COLUMN_NAME= 'referencia' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            ' Five columns are added under the check for referencia alone. atributos allows 500
            ' characters, pvp is DOUBLE(15,2), proveedor starts at 0, and temporada is six
            ' characters like the same column on tpv_productos.
            dbCommand.CommandText = "ALTER TABLE tpv_inventario ADD referencia VARCHAR(15) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_inventario ADD atributos VARCHAR(500) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_inventario ADD pvp DOUBLE(15,2) NOT NULL DEFAULT 0.00"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_inventario ADD proveedor int(11) NOT NULL default '0'"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_inventario ADD temporada VARCHAR(6) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
        End If
        t_productos = Nothing

        '- COMPROBAMOS TABLA DE VENDEDORES
        '- nueva columna Provisión
        lblDetalle.Text = "PREPARANDO TABLA DE vendedores ..."
        Application.DoEvents()

        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_vendedores' AND COLUMN_NAME= 'Variable' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            ' Uses the same DOUBLE(10,2) type as the variable column of tpv_tiendas, up to
            ' 99999999.99.
            dbCommand.CommandText = "ALTER TABLE tpv_vendedores ADD Variable DOUBLE(10,2) NOT NULL DEFAULT 0.00"
            dbCommand.ExecuteNonQuery()
        End If
        t_productos = Nothing

        '- COMPROBAMOS TABLA DE ALBARANES
        '- nueva columna FOTOS
        lblDetalle.Text = "PREPARANDO TABLA DE albaranes ..."
        Application.DoEvents()

        ' tpv_albaranes is created without these three columns, so on a new database this block
        ' adds all of them. Later runs check only gradonicotina.
        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_albaranes' AND COLUMN_NAME= 'gradonicotina' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            dbCommand.CommandText = "ALTER TABLE tpv_albaranes ADD gradonicotina VARCHAR(50) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_albaranes ADD pgvg VARCHAR(50) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_albaranes ADD tamanyo VARCHAR(50) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
        End If
        t_productos = Nothing

        ' These seven columns repeat the text columns of tpv_productos (titulo, descripcion_corta,
        ' descripcion, etiquetas, meta_titulo, meta_descripcion, fotos) with the same types and
        ' widths. Only titulo is checked before all seven are added.
        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_albaranes' AND COLUMN_NAME= 'titulo' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            dbCommand.CommandText = "ALTER TABLE tpv_albaranes ADD titulo VARCHAR(70) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_albaranes ADD descripcion_corta TEXT NOT NULL"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_albaranes ADD descripcion TEXT NOT NULL"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_albaranes ADD etiquetas VARCHAR(255) NOT NULL DEFAULT ''"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_albaranes ADD meta_titulo VARCHAR(70) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_albaranes ADD meta_descripcion VARCHAR(160) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
            dbCommand.CommandText = "ALTER TABLE tpv_albaranes ADD fotos TEXT NOT NULL"
            dbCommand.ExecuteNonQuery()
        End If
        t_productos = Nothing

        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_albaranes' AND COLUMN_NAME= 'sabor' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            ' sabor allows 128 characters and defaults to the empty string on rows already
            ' present.
            dbCommand.CommandText = "ALTER TABLE tpv_albaranes ADD sabor VARCHAR(128) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
        End If
        t_productos = Nothing

        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_albaranes' AND COLUMN_NAME= 'marca' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            ' int(11) here against int(5) on tpv_productos. The width is display only, so both
            ' hold the full INT range.
            dbCommand.CommandText = "ALTER TABLE tpv_albaranes ADD marca int(11) NOT NULL default '0'"
            dbCommand.ExecuteNonQuery()
        End If
        t_productos = Nothing

        '- COMPROBAMOS TABLA DE TICKETS
        '- quitar el máximo al codigo de barras de tickets, tickets_lineas y pendientes. pq con varios tickets en la misma línea, se acumula y se pasa
        dbCommand.CommandText = "ALTER TABLE tpv_tickets MODIFY CodigoBarras VARCHAR(50)"
        dbCommand.ExecuteNonQuery()
        ' The line tables get the same 50-character width as their ticket tables, so BarrasTicket
        ' can hold any CodigoBarras value of tpv_tickets.
        dbCommand.CommandText = "ALTER TABLE tpv_tickets_lineas MODIFY BarrasTicket VARCHAR(50)"
        dbCommand.ExecuteNonQuery()
        dbCommand.CommandText = "ALTER TABLE tpv_tickets_lineas_cancelados MODIFY BarrasTicket VARCHAR(50)"
        dbCommand.ExecuteNonQuery()
        ' The cancelled ticket table is widened like tpv_tickets, so the two keep identical
        ' definitions.
        dbCommand.CommandText = "ALTER TABLE tpv_tickets_cancelados MODIFY CodigoBarras VARCHAR(50)"
        dbCommand.ExecuteNonQuery()

        ' tpv_pendientes.cod_barras is created 13 characters wide and is brought to the same 50 as
        ' the ticket barcodes.
        dbCommand.CommandText = "ALTER TABLE tpv_pendientes MODIFY cod_barras VARCHAR(50)"
        dbCommand.ExecuteNonQuery()
        ' Nothing is read from t_productos after the last check, so the reference is dropped
        ' before the method returns.
        t_productos = Nothing
    End Sub

    ''' <summary>
    ''' CONTROL 3, menu "Comprobar tablas": creates the tables that do not exist yet, then brings
    ''' their columns up to date (Modificar_Tablas). Crear_Tablas runs it on a new database.
    ''' </summary>
    Private Sub Comprobar_Tablas()
        ' The DataSet is used only for the tpv_csv column check. Every other step in this method
        ' issues DDL without reading a result back.
        Dim t_productos As DataSet

        '- CREAMOS LAS TABLAS QUE NO EXISTAN
        '- TABLA DE ALBARANES
        lblDetalle.Text = "CREANDO TABLA DE albaranes ..."
        ' DoEvents paints the label before the CREATE blocks the thread. Each table below repeats
        ' the pair.
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_albaranes (proveedor INT(11) NOT NULL DEFAULT '0',albaran VARCHAR(50) NOT NULL DEFAULT '',fecha DATE NOT NULL DEFAULT '0000-00-00',tienda VARCHAR(128) NOT NULL DEFAULT '',ean13 VARCHAR(15) NOT NULL DEFAULT '',referencia VARCHAR(15) NOT NULL DEFAULT '',nombre VARCHAR(128) NOT NULL DEFAULT '',coste DOUBLE(5,2) NOT NULL DEFAULT '0.00',pvp DOUBLE(5,2) NOT NULL DEFAULT '0.00',tipoiva INT(11) NOT NULL DEFAULT 1,categoria INT(11) NOT NULL DEFAULT '0',cantidad INT(11) NOT NULL DEFAULT '0',color VARCHAR(128) NOT NULL DEFAULT '',talla VARCHAR(128) NOT NULL DEFAULT '')ENGINE = InnoDB;"
        dbCommand.ExecuteNonQuery()

        '- TABLA DE ATRIBUTOS
        lblDetalle.Text = "CREANDO TABLA DE atributos ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_atributos (id INT(11) NULL DEFAULT NULL,nombre VARCHAR(128) NOT NULL) COLLATE=latin1_swedish_ci  ENGINE = InnoDB;"
        dbCommand.ExecuteNonQuery()

        '- TABLA DE ATRIBUTOS ENLACE
        lblDetalle.Text = "CREANDO TABLA DE enlace de atributos ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_atributos_enlace (id_atributo INT(11) NULL DEFAULT NULL,id_atributos_grupos INT(11) NULL DEFAULT NULL)COLLATE=latin1_swedish_ci ENGINE = InnoDB;"
        dbCommand.ExecuteNonQuery()

        '- TABLA DE ATRIBUTOS GRUPO
        lblDetalle.Text = "CREANDO TABLA DE grupos de atributos ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_atributos_grupos (id INT(11) NULL DEFAULT NULL,nombre VARCHAR(128) NOT NULL)COLLATE=latin1_swedish_ci ENGINE = InnoDB;"
        dbCommand.ExecuteNonQuery()

        '- TABLA DE CATEGORÍAS
        lblDetalle.Text = "CREANDO TABLA DE categorías ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_categorias (id INT(11) NULL DEFAULT NULL,nombre VARCHAR(128) NOT NULL)COLLATE=latin1_swedish_ci ENGINE = InnoDB;"
        dbCommand.ExecuteNonQuery()

        '- TABLA DE CATEGORÍAS ADD
        lblDetalle.Text = "CREANDO TABLA DE categorías adicionales ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_categoriasadd (Referencia VARCHAR(15) NOT NULL,IdCat INT(11) NULL DEFAULT NULL)COLLATE=latin1_swedish_ci ENGINE = InnoDB;"
        dbCommand.ExecuteNonQuery()

        '- TABLA DE CLIENTES
        lblDetalle.Text = "CREANDO TABLA DE clientes ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_clientes (Codigo INT(10) NOT NULL DEFAULT 0,Nif VARCHAR(15) NULL DEFAULT '',Nombre VARCHAR(64) NOT NULL DEFAULT '',Direccion VARCHAR(50) NULL DEFAULT '',Direccion2 VARCHAR(50) NULL DEFAULT '',CPostal VARCHAR(10) NULL DEFAULT '',Poblacion VARCHAR(50) NULL DEFAULT '',Provincia VARCHAR(50) NULL DEFAULT '',Mail VARCHAR(128) NULL DEFAULT '',Telefono1 VARCHAR(15) NULL DEFAULT '',Telefono2 VARCHAR(15) NULL DEFAULT '',Fax VARCHAR(15) NULL DEFAULT '',FormaPago VARCHAR(3) NOT NULL DEFAULT '00',TipoIva INT(2) NOT NULL DEFAULT 1,DiaPago1 INT(2) NULL DEFAULT 0,DiaPago2 INT(2) NULL DEFAULT 0,DiaPago3 INT(2) NULL DEFAULT 0,VtosAgosto CHAR(1) NULL DEFAULT 'S',Entidad VARCHAR(4) NULL DEFAULT '',Agencia VARCHAR(4) NULL DEFAULT '',Digito VARCHAR(2) NULL DEFAULT '',Cuenta VARCHAR(10) NULL DEFAULT '',FacturaMail CHAR(1) NULL DEFAULT 'N',NombreContacto VARCHAR(50) NULL DEFAULT '',MailContacto VARCHAR(100) NULL DEFAULT '',Telefono1Contacto VARCHAR(15) NULL DEFAULT '',Telefono2Contacto VARCHAR(15) NULL DEFAULT '',FaxContacto1 VARCHAR(15) NULL DEFAULT '',SaldoCartera DOUBLE(15,2) NOT NULL DEFAULT 0.00,CuentaContable VARCHAR(7) NOT NULL DEFAULT '',Puntos INT(11) NOT NULL DEFAULT 0,PRIMARY KEY (Codigo))COLLATE=utf8_general_ci ENGINE = InnoDB ROW_FORMAT = COMPACT;"
        dbCommand.ExecuteNonQuery()

        '- TABLA DE CSV
        lblDetalle.Text = "CREANDO TABLA DE csv ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_csv (id INT(11) NOT NULL DEFAULT 0,categoria INT(11) NOT NULL DEFAULT 0)ENGINE = InnoDB;"
        dbCommand.ExecuteNonQuery()

        ' Unlike the other column checks, this one sits in Comprobar_Tablas right after its
        ' CREATE. It adds albaran and referencia, keyed on albaran alone.
        t_productos = DATOS_TABLA("SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME= 'tpv_csv' AND COLUMN_NAME= 'albaran' AND TABLE_SCHEMA='" & BaseDeDatos & "'")
        If t_productos.Tables(0).Rows.Count = 0 Then
            dbCommand.CommandText = "ALTER TABLE tpv_csv ADD albaran VARCHAR(50) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
            ' referencia here is 50 characters wide, not the 15 used on the product tables.
            dbCommand.CommandText = "ALTER TABLE tpv_csv ADD referencia VARCHAR(50) NOT NULL default ''"
            dbCommand.ExecuteNonQuery()
        End If
        t_productos = Nothing

        '- TABLA DE COLORES CONDOR
        lblDetalle.Text = "CREANDO TABLA DE colores de Cóndor ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_colores_condor (codigo VARCHAR(10) NOT NULL DEFAULT '',nombre VARCHAR(50) NOT NULL DEFAULT '')ENGINE = InnoDB;"
        dbCommand.ExecuteNonQuery()

        '- TABLA DE COLORES PEPE JEANS
        lblDetalle.Text = "CREANDO TABLA DE colores de Pepe Jeans ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_colores_pepejeans (codigo VARCHAR(5) NOT NULL DEFAULT '',nombre VARCHAR(50) NOT NULL DEFAULT '')ENGINE = InnoDB;"
        dbCommand.ExecuteNonQuery()


        '- TABLA DE COLORES TIFFOSI
        lblDetalle.Text = "CREANDO TABLA DE colores de Tiffosi ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_colores_tiffosi (codigo VARCHAR(10) NOT NULL DEFAULT '',nombre VARCHAR(50) NOT NULL DEFAULT '')ENGINE = InnoDB;"
        dbCommand.ExecuteNonQuery()


        '- TABLA DE COLORES TOMMY HILFIGER
        lblDetalle.Text = "CREANDO TABLA DE colores de Tommy Hilfiger ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_colores_tommyhilfiger (codigo VARCHAR(10) NOT NULL DEFAULT '',nombre VARCHAR(50) NOT NULL DEFAULT '')ENGINE = InnoDB;"
        dbCommand.ExecuteNonQuery()


        '- TABLA DE COLORES TUCTUC
        lblDetalle.Text = "CREANDO TABLA DE colores de Tuc Tuc ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_colores_tuctuc (codigo VARCHAR(5) NOT NULL DEFAULT '',nombre VARCHAR(50) NOT NULL DEFAULT '')ENGINE = InnoDB;"
        dbCommand.ExecuteNonQuery()

        '- TABLA DE COLORES TUTTOPICCOLO
        lblDetalle.Text = "CREANDO TABLA DE colores de Tutto Piccolo ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_colores_tuttopiccolo (codigo VARCHAR(10) NOT NULL DEFAULT '',nombre VARCHAR(50) NOT NULL DEFAULT '')ENGINE = InnoDB;"
        dbCommand.ExecuteNonQuery()

        '- TABLA DE CONTADOR DE APERTURAS DE CAJÓN
        lblDetalle.Text = "CREANDO TABLA DE contador aperturas cajón ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_contador_aperturas_cajon (Fecha DATE NOT NULL DEFAULT '0000-00-00',Hora VARCHAR(5) NOT NULL DEFAULT '',Tienda VARCHAR(128) NOT NULL DEFAULT '')COLLATE=latin1_swedish_ci ENGINE = InnoDB;"
        ' No key and no id: each row stands alone, and the same date, time and store may repeat.
        dbCommand.ExecuteNonQuery()


        '- TABLA DE DIARIOS
        lblDetalle.Text = "CREANDO TABLA DE diarios ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_diarios (Fecha DATE NOT NULL DEFAULT '0000-00-00',Tienda VARCHAR(128) NOT NULL DEFAULT '',VentasEfectivo DOUBLE(10,2) NOT NULL DEFAULT 0.00,VentasTarjetas DOUBLE(10,2) NOT NULL DEFAULT 0.00,TotalVentas DOUBLE(10,2) NOT NULL DEFAULT 0.00,NTicketInicial INT(11) NOT NULL DEFAULT 0,NTicketFinal INT(11) NOT NULL DEFAULT 0,NTickets INT(11) NOT NULL DEFAULT 0,TotalVentasNetas DOUBLE(10,2) NOT NULL DEFAULT 0.00)COLLATE=latin1_swedish_ci ENGINE = InnoDB;"
        dbCommand.ExecuteNonQuery()

        '- TABLA DE ETIQUETAS
        lblDetalle.Text = "CREANDO TABLA DE etiquetas ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_etiquetas (nombre VARCHAR(128) NOT NULL DEFAULT '',ancho DOUBLE(5,2) NOT NULL DEFAULT '0.00',alto DOUBLE(5,2) NOT NULL DEFAULT '0.00',filas INT(11) NOT NULL DEFAULT '0',columnas INT(11) NOT NULL DEFAULT '0',m_superior DOUBLE(5,2) NOT NULL DEFAULT '0.00',m_izquierdo DOUBLE(5,2) NOT NULL DEFAULT '0.00',m_inferior DOUBLE(5,2) NOT NULL DEFAULT '0.00',m_etiqueta_alto DOUBLE(5,2) NOT NULL DEFAULT '0.00',m_etiqueta_ancho DOUBLE(5,2) NOT NULL DEFAULT '0.00',fuente INT(11) NOT NULL DEFAULT '0')ENGINE = InnoDB;"
        dbCommand.ExecuteNonQuery()

        '- TABLA DE FORMAS DE PAGO
        lblDetalle.Text = "CREANDO TABLA DE formas de pago ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_formaspago (Clave CHAR(3) NOT NULL DEFAULT '',Descripcion VARCHAR(150) NULL DEFAULT '',Plazo1 DECIMAL(6,2) NULL DEFAULT 0.00,Plazo2 DECIMAL(6,2) NULL DEFAULT 0.00,Plazo3 DECIMAL(6,2) NULL DEFAULT 0.00,Plazo4 DECIMAL(6,2) NULL DEFAULT 0.00,Plazo5 DECIMAL(6,2) NULL DEFAULT 0.00,Plazo6 DECIMAL(6,2) NULL DEFAULT 0.00,Plazo7 DECIMAL(6,2) NULL DEFAULT 0.00,Plazo8 DECIMAL(6,2) NULL DEFAULT 0.00,Plazo9 DECIMAL(6,2) NULL DEFAULT 0.00,Plazo10 DECIMAL(6,2) NULL DEFAULT 0.00,Plazo11 DECIMAL(6,2) NULL DEFAULT 0.00,Plazo12 DECIMAL(6,2) NULL DEFAULT 0.00,Dias1 INT(3) NULL DEFAULT 0,Dias2 INT(3) NULL DEFAULT 0,Dias3 INT(3) NULL DEFAULT 0,Dias4 INT(3) NULL DEFAULT 0,Dias5 INT(3) NULL DEFAULT 0,Dias6 INT(3) NULL DEFAULT 0,Dias7 INT(3) NULL DEFAULT 0,Dias8 INT(3) NULL DEFAULT 0,Dias9 INT(3) NULL DEFAULT 0,Dias10 INT(3) NULL DEFAULT 0,Dias11 INT(3) NULL DEFAULT 0,Dias12 INT(3) NULL DEFAULT 0,PRIMARY KEY (Clave))COLLATE=utf8_general_ci ENGINE = InnoDB ROW_FORMAT = COMPACT;"
        dbCommand.ExecuteNonQuery()
        Application.DoEvents()

        '- TABLA DE GESTIÓN (licencia, Comprobar_Seguridad y frmRegistrar)
        lblDetalle.Text = "CREANDO TABLA DE gestión ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_gestion (dato1 DOUBLE NOT NULL DEFAULT 0,dato2 DOUBLE NOT NULL DEFAULT 0,dato3 DOUBLE NOT NULL DEFAULT 0)ENGINE = InnoDB;"
        ' Three DOUBLE columns with default 0 and no key; nothing here limits the table to one
        ' row.
        dbCommand.ExecuteNonQuery()

        '- TABLA DE INVENTARIO
        lblDetalle.Text = "CREANDO TABLA DE inventarios ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_inventario (id INT(11) NOT NULL DEFAULT 0,ean13 VARCHAR(13) NOT NULL DEFAULT '',nombre VARCHAR(128) NOT NULL DEFAULT '',cantidad INT(11) NOT NULL DEFAULT 0,categoria INT(11) NOT NULL DEFAULT 0,tienda VARCHAR(128) NOT NULL DEFAULT '')COLLATE=latin1_swedish_ci ENGINE = InnoDB;"
        ' Five more columns (referencia, atributos, pvp, proveedor, temporada) are added by
        ' Modificar_Tablas on the first run.
        dbCommand.ExecuteNonQuery()

        '- TABLA DE LISTAS
        lblDetalle.Text = "CREANDO TABLA DE listas de reservas ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_listas (Tienda VARCHAR(128) NOT NULL DEFAULT '',Identificador VARCHAR(128) NOT NULL DEFAULT '',Orden INT(11) NOT NULL,Grid0 VARCHAR(15) NOT NULL DEFAULT '',Grid1 VARCHAR(15) NOT NULL DEFAULT '',Grid2 VARCHAR(500) NOT NULL DEFAULT '',Grid3 VARCHAR(15) NOT NULL DEFAULT '',Grid4 VARCHAR(15) NOT NULL DEFAULT '',Grid5 VARCHAR(15) NOT NULL DEFAULT '',Grid6 VARCHAR(15) NOT NULL DEFAULT '',CodCliente VARCHAR(15) NOT NULL DEFAULT '',CodVendedor VARCHAR(15) NOT NULL DEFAULT '')COLLATE=latin1_swedish_ci ENGINE = InnoDB;"
        ' tpv_listas, tpv_pantallas and tpv_prestamos share exactly the same column list: Grid0 to
        ' Grid6 are 15 characters except Grid2 at 500, and Orden is NOT NULL without a default.
        dbCommand.ExecuteNonQuery()

        '- TABLA DE LOG
        lblDetalle.Text = "CREANDO TABLA DE log ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_log (id INT(11) NOT NULL  AUTO_INCREMENT,hora VARCHAR(8) NOT NULL DEFAULT '',UNIQUE INDEX id (id))COLLATE=latin1_swedish_ci ENGINE = InnoDB;"
        ' InnoDB requires an AUTO_INCREMENT column to be indexed. The UNIQUE INDEX named id
        ' provides that without a primary key, and tpv_productos, tpv_entradassalidas, tpv_tiendas
        ' and tpv_usuarios use the same form.
        dbCommand.ExecuteNonQuery()

        '- TABLA DE MARCAS
        lblDetalle.Text = "CREANDO TABLA DE marcas ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_marcas (id INT(11) NULL DEFAULT NULL,nombre VARCHAR(128) NOT NULL)COLLATE=latin1_swedish_ci ENGINE = InnoDB;"
        dbCommand.ExecuteNonQuery()

        '- TABLA DE MOVIMIENTOS EN EL STOCK
        lblDetalle.Text = "CREANDO TABLA DE movimientos ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_mov_entrada (IdProveedor INT(10) NOT NULL DEFAULT 0,Proveedor VARCHAR(64) NOT NULL DEFAULT '',Albaran VARCHAR(50) NOT NULL DEFAULT '',FechaEntrada DATE NOT NULL DEFAULT '0000-00-00',ImporteAlbaran DOUBLE(10,2) NOT NULL DEFAULT 0.00,IVAalbaran DOUBLE(10,2) NOT NULL DEFAULT 0.00,TotalAlbaran DOUBLE(10,2) NOT NULL DEFAULT 0.00,CodBarras VARCHAR(13) NOT NULL DEFAULT '',Producto VARCHAR(128) NOT NULL DEFAULT '',Coste DOUBLE(10,3) NOT NULL DEFAULT 0.000,Cantidad INT(9) NOT NULL DEFAULT 0,PVP DOUBLE(10,3) NOT NULL DEFAULT 0.000,Tienda VARCHAR(128) NOT NULL DEFAULT '')COLLATE=latin1_swedish_ci ENGINE = InnoDB;"
        ' Coste and PVP keep three decimals, DOUBLE(10,3), while the albaran amounts keep two.
        dbCommand.ExecuteNonQuery()

        '- TABLA DE MOVIMIENTOS DE EFECTIVO
        lblDetalle.Text = "CREANDO TABLA DE movimientos de efectivo ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_mov_efectivo (Fecha DATE NOT NULL DEFAULT '0000-00-00',Hora VARCHAR(5) NOT NULL DEFAULT '',Motivo VARCHAR(150) NOT NULL DEFAULT '',Importe DOUBLE(10,2) NOT NULL DEFAULT 0.00,Tienda VARCHAR(128) NOT NULL DEFAULT '')COLLATE=latin1_swedish_ci ENGINE = InnoDB;"
        ' Importe is DOUBLE(10,2) with no sign restriction, so negative amounts can be stored.
        dbCommand.ExecuteNonQuery()


        '- TABLA DE PANTALLAS
        lblDetalle.Text = "CREANDO TABLA DE pantallas ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_pantallas (Tienda VARCHAR(128) NOT NULL DEFAULT '',Identificador VARCHAR(128) NOT NULL DEFAULT '',Orden INT(11) NOT NULL,Grid0 VARCHAR(15) NOT NULL DEFAULT '',Grid1 VARCHAR(15) NOT NULL DEFAULT '',Grid2 VARCHAR(500) NOT NULL DEFAULT '',Grid3 VARCHAR(15) NOT NULL DEFAULT '',Grid4 VARCHAR(15) NOT NULL DEFAULT '',Grid5 VARCHAR(15) NOT NULL DEFAULT '',Grid6 VARCHAR(15) NOT NULL DEFAULT '',CodCliente VARCHAR(15) NOT NULL DEFAULT '',CodVendedor VARCHAR(15) NOT NULL DEFAULT '')COLLATE=latin1_swedish_ci ENGINE = InnoDB;"
        ' Same columns as tpv_listas, so code that fills one grid table can fill this one with the
        ' same statements.
        dbCommand.ExecuteNonQuery()

        '- TABLA DE PRÉSTAMOS
        lblDetalle.Text = "CREANDO TABLA DE préstamos ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_prestamos (Tienda VARCHAR(128) NOT NULL DEFAULT '',Identificador VARCHAR(128) NOT NULL DEFAULT '',Orden INT(11) NOT NULL,Grid0 VARCHAR(15) NOT NULL DEFAULT '',Grid1 VARCHAR(15) NOT NULL DEFAULT '',Grid2 VARCHAR(500) NOT NULL DEFAULT '',Grid3 VARCHAR(15) NOT NULL DEFAULT '',Grid4 VARCHAR(15) NOT NULL DEFAULT '',Grid5 VARCHAR(15) NOT NULL DEFAULT '',Grid6 VARCHAR(15) NOT NULL DEFAULT '',CodCliente VARCHAR(15) NOT NULL DEFAULT '',CodVendedor VARCHAR(15) NOT NULL DEFAULT '')COLLATE=latin1_swedish_ci ENGINE = InnoDB;"
        ' Same columns as tpv_listas and tpv_pantallas.
        dbCommand.ExecuteNonQuery()

        '- TABLA DE PARÁMETROS
        lblDetalle.Text = "CREANDO TABLA DE parametros ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_parametros (TipoIva1 DECIMAL(5,2) NULL DEFAULT 0.00,TipoIva2 DECIMAL(5,2) NULL DEFAULT 0.00,TipoIva3 DECIMAL(5,2) NULL DEFAULT 0.00,TipoIva4 DECIMAL(5,2) NULL DEFAULT 0.00,TipoIva5 DECIMAL(5,2) NULL DEFAULT 0.00,TipoRE1 DECIMAL(5,2) NULL DEFAULT 0.00,TipoRE2 DECIMAL(5,2) NULL DEFAULT 0.00,TipoRE3 DECIMAL(5,2) NULL DEFAULT 0.00,TipoRE4 DECIMAL(5,2) NULL DEFAULT 0.00,TipoRE5 DECIMAL(5,2) NULL DEFAULT 0.00,NumeroTicket INT(11) NOT NULL DEFAULT 0,NumeroCaja INT(11) NOT NULL DEFAULT 0,NumeroCliente INT(11) NOT NULL DEFAULT 0,NumeroProveedor INT(11) NOT NULL DEFAULT 0,RutaBDA VARCHAR(255) NOT NULL DEFAULT '',LogoTicket VARCHAR(255) NOT NULL DEFAULT '',Cabecera1 VARCHAR(50) NOT NULL DEFAULT '',Cabecera2 VARCHAR(50) NOT NULL DEFAULT '',Cabecera3 VARCHAR(50) NOT NULL DEFAULT '',Cabecera4 VARCHAR(50) NOT NULL DEFAULT '',Cabecera5 VARCHAR(50) NOT NULL DEFAULT '',Pie1 VARCHAR(50) NOT NULL DEFAULT '',Pie2 VARCHAR(50) NOT NULL DEFAULT '',Pie3 VARCHAR(50) NOT NULL DEFAULT '',Pie4 VARCHAR(50) NOT NULL DEFAULT '',Pie5 VARCHAR(50) NOT NULL DEFAULT '',Pie6 VARCHAR(50) NOT NULL DEFAULT '',Pie7 VARCHAR(50) NOT NULL DEFAULT '',Pie8 VARCHAR(50) NOT NULL DEFAULT '',Dominio VARCHAR(50) NOT NULL DEFAULT ' ',Puerto INT(5) NOT NULL DEFAULT 3306,NombreBDA VARCHAR(50) NOT NULL DEFAULT ' ',UsuarioBDA VARCHAR(50) NOT NULL DEFAULT ' ',PasswordBDA VARCHAR(50) NOT NULL DEFAULT ' ',Impresora VARCHAR(100) NOT NULL DEFAULT '',PuertoBascula VARCHAR(10) NOT NULL DEFAULT '',CopiasVales INT(5) NOT NULL DEFAULT 1,CopiasConTarjeta INT(5) NOT NULL DEFAULT 1)COLLATE=utf8_general_ci ENGINE = InnoDB ROW_FORMAT = COMPACT;"
        ' No key. Puerto defaults to 3306, the standard MySQL port, and Dominio, NombreBDA,
        ' UsuarioBDA and PasswordBDA default to a single space rather than an empty string. Many
        ' more columns (fecha_sincronizacion, temporada, the SMS set and others) come from
        ' Modificar_Tablas.
        dbCommand.ExecuteNonQuery()
        ' Extra DoEvents after the widest CREATE, so the window catches up before the next label.
        Application.DoEvents()

        '- TABLA DE PENDIENTES DE PAGO
        lblDetalle.Text = "CREANDO TABLA DE pendientes de pago ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_pendientes (fecha DATE NOT NULL DEFAULT '0000-00-00',hora VARCHAR(5) NOT NULL DEFAULT '',vendedor VARCHAR(30) NOT NULL DEFAULT '',id_cliente INT(11) NOT NULL DEFAULT '0',cliente VARCHAR(64) NOT NULL DEFAULT '',ticket INT(11) NOT NULL DEFAULT '0',cod_barras VARCHAR(13) NOT NULL DEFAULT '',importe DOUBLE(5,2) NOT NULL DEFAULT '0.00',pendiente DOUBLE(5,2) NOT NULL DEFAULT '0.00',tienda VARCHAR(128) NOT NULL DEFAULT '')ENGINE = InnoDB;"
        ' importe and pendiente are DOUBLE(5,2), so an amount above 999.99 does not fit.
        ' cod_barras starts at 13 characters and is widened to 50 by Modificar_Tablas.
        dbCommand.ExecuteNonQuery()

        '- TABLA DE ALQUILER DE PRODUCTOS
        lblDetalle.Text = "CREANDO TABLA DE alquiler de productos ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_productos_alquilados (BarrasTicket VARCHAR(12) NOT NULL DEFAULT '',Ticket INT(11) NOT NULL DEFAULT '0',Fecha DATE NOT NULL DEFAULT '0000-00-00',Hora VARCHAR(5) NOT NULL DEFAULT '',HoraDevolucion VARCHAR(5) NOT NULL DEFAULT '',Cliente INT(10) NOT NULL DEFAULT '0',CodigoBarras VARCHAR(13) NOT NULL DEFAULT '',Descripcion VARCHAR(250) NOT NULL DEFAULT '',PrecioVenta DOUBLE(10,3) NOT NULL DEFAULT '0.000',Id INT(11) NOT NULL DEFAULT '0',Id_combinacion INT(11) NOT NULL DEFAULT '0',Tienda VARCHAR(128) NOT NULL DEFAULT '',Caja VARCHAR(128) NOT NULL DEFAULT '')COLLATE='latin1_swedish_ci'ENGINE = InnoDB;"
        ' BarrasTicket is created 12 characters wide, the same as the ticket barcodes.
        dbCommand.ExecuteNonQuery()
        ' Widened right after the CREATE and on every call, outside Modificar_Tablas, so this
        ' column reaches the same 50 characters as BarrasTicket in the ticket line tables.
        dbCommand.CommandText = "ALTER TABLE tpv_productos_alquilados MODIFY BarrasTicket VARCHAR(50)"
        dbCommand.ExecuteNonQuery()

        '- TABLA DE PREPARACIÓN DE MAYORAL
        lblDetalle.Text = "CREANDO TABLA DE preparación de productos ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_mayoral_colores (codigo INT(11) NOT NULL DEFAULT '0',nombre VARCHAR(50) NOT NULL DEFAULT '')ENGINE = InnoDB;"
        ' These four tables are created under one label. The codart and PVP table among them gets
        ' its coste column only from Modificar_Tablas.
        dbCommand.ExecuteNonQuery()
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_mayoral_productos (codart VARCHAR(13) NOT NULL DEFAULT '',ean13 VARCHAR(13) NOT NULL DEFAULT '',descripcion VARCHAR(50) NOT NULL DEFAULT '',pvp DOUBLE(5,2) NOT NULL DEFAULT '0.00',familia INT(11) NOT NULL DEFAULT '0',cantidad INT(11) NOT NULL DEFAULT '0',coste DOUBLE(5,2) NOT NULL DEFAULT '0.00',color VARCHAR(128) NOT NULL DEFAULT '',talla VARCHAR(128) NOT NULL DEFAULT '')ENGINE = InnoDB;"
        dbCommand.ExecuteNonQuery()
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_mayoral_precios (codart VARCHAR(13) NOT NULL DEFAULT '',PVP DOUBLE(5,2) NOT NULL DEFAULT '0.00')ENGINE = InnoDB;"
        dbCommand.ExecuteNonQuery()
        ' This price table keys prices by a 15-character ean13 instead of codart, and its PVP is
        ' again limited to 999.99.
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_precios_tuctuc (ean13 VARCHAR(15) NOT NULL DEFAULT '',PVP DOUBLE(5,2) NOT NULL DEFAULT '0.00')ENGINE = InnoDB;"
        dbCommand.ExecuteNonQuery()


        '- TABLA DE PRODUCTOS
        lblDetalle.Text = "CREANDO TABLA DE productos ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_productos (ean13 VARCHAR(13) NOT NULL DEFAULT '',id INT(11) NOT NULL  AUTO_INCREMENT,nombre VARCHAR(128) NOT NULL DEFAULT '',precio DECIMAL(20,3) NOT NULL DEFAULT 0.000,categoria INT(11) NOT NULL DEFAULT 0,proveedor INT(11) NOT NULL DEFAULT 0,IVA INT(11) NOT NULL DEFAULT 1,cantidad INT(10) UNSIGNED NOT NULL DEFAULT 0,coste DECIMAL(20,3) NOT NULL DEFAULT 0.000,puntos INT(5) NOT NULL DEFAULT 0,puntos_gratuito INT(5) NOT NULL DEFAULT 0,observaciones VARCHAR(500) NOT NULL DEFAULT '',id_stock_prestashop INT(5) NOT NULL DEFAULT 0,descripcion TEXT NOT NULL,etiquetas VARCHAR(255) NOT NULL DEFAULT '',UNIQUE INDEX id (id))COLLATE=latin1_swedish_ci ENGINE = InnoDB AUTO_INCREMENT = 155;"
        ' AUTO_INCREMENT = 155 makes the first product inserted into a new table get id 155.
        ' descripcion and etiquetas are already here, so Modificar_Tablas skips them on a new
        ' database but still adds the other product columns. cantidad is UNSIGNED, so stock cannot
        ' be stored as a negative number.
        dbCommand.ExecuteNonQuery()

        '- TABLA DE ATRIBUTOS DE PRODUCTOS
        lblDetalle.Text = "CREANDO TABLA DE atributos de productos ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_productos_atributos (id_producto INT(11) NOT NULL DEFAULT 0,id_combinacion INT(11) NOT NULL DEFAULT 0,descripcion VARCHAR(500) NOT NULL DEFAULT '',ean13 VARCHAR(13) NOT NULL DEFAULT '',cantidad INT(10) UNSIGNED NOT NULL DEFAULT 0,precio DECIMAL(20,3) NOT NULL DEFAULT 0.000,id_stock_prestashop INT(5) NOT NULL DEFAULT 0)COLLATE=latin1_swedish_ci ENGINE = InnoDB;"
        ' cantidad is UNSIGNED here too, and precio keeps three decimals as on tpv_productos.
        dbCommand.ExecuteNonQuery()

        '- TABLA DE COMBINACIÓN DE PRODUCTOS
        lblDetalle.Text = "CREANDO TABLA DE combinación de atributos ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_productos_combinacion (id_combinacion INT(11) NOT NULL DEFAULT 0,id_atributo INT(11) NOT NULL DEFAULT 0,id_gatributo INT(11) NOT NULL DEFAULT 0)COLLATE=latin1_swedish_ci ENGINE = InnoDB;"
        ' Three ints with no key; the same combination and attribute pair can be stored more than
        ' once.
        dbCommand.ExecuteNonQuery()

        '- TABLA DE PUNTOS DE PRODUCTOS
        lblDetalle.Text = "CREANDO TABLA DE puntos de productos ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_productos_puntos (idcli INT(11) NOT NULL DEFAULT 0,idprod INT(11) NOT NULL DEFAULT 0,puntos INT(11) NOT NULL DEFAULT 0,fecha DATE NOT NULL DEFAULT '0000-00-00',hora VARCHAR(5) NOT NULL DEFAULT '',vendedor VARCHAR(30) NOT NULL DEFAULT '',tienda VARCHAR(128) NOT NULL DEFAULT '',caja VARCHAR(128) NOT NULL DEFAULT '')COLLATE=latin1_swedish_ci ENGINE = InnoDB;"
        ' No key, so each points movement is a separate row, even when client, product and date
        ' repeat.
        dbCommand.ExecuteNonQuery()

        '- TABLA DE PRODUCTOS QUE SE REVISARÁN DESPUES DE LA SINCRONIZACIÓN
        lblDetalle.Text = "CREANDO TABLA DE productos en tienda ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_productos_tienda (id INT(11) NOT NULL DEFAULT 0,ean13 VARCHAR(13) NOT NULL DEFAULT '',nombre VARCHAR(128) NOT NULL DEFAULT '',cantidad INT(11) NOT NULL DEFAULT 0,categoria INT(11) NOT NULL DEFAULT 0,tienda VARCHAR(128) NOT NULL DEFAULT '')COLLATE=latin1_swedish_ci ENGINE = InnoDB;"
        ' Starts with the same six columns as tpv_inventario; the discount columns come from
        ' Modificar_Tablas.
        dbCommand.ExecuteNonQuery()

        '- TABLA DE PROVEEDORES
        lblDetalle.Text = "CREANDO TABLA DE proveedores ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_proveedores (Codigo INT(10) NOT NULL DEFAULT 0,Nif VARCHAR(15) NULL DEFAULT '',Nombre VARCHAR(64) NOT NULL DEFAULT '',Direccion VARCHAR(50) NULL DEFAULT '',Direccion2 VARCHAR(50) NULL DEFAULT '',CPostal VARCHAR(10) NULL DEFAULT '',Poblacion VARCHAR(50) NULL DEFAULT '',Provincia VARCHAR(50) NULL DEFAULT '',Mail VARCHAR(50) NULL DEFAULT '',Telefono1 VARCHAR(15) NULL DEFAULT '',Telefono2 VARCHAR(15) NULL DEFAULT '',Fax VARCHAR(15) NULL DEFAULT '',FormaPago VARCHAR(3) NOT NULL DEFAULT 00,TipoIva INT(2) NOT NULL DEFAULT 1,Entidad VARCHAR(4) NULL DEFAULT '',Agencia VARCHAR(4) NULL DEFAULT '',Digito VARCHAR(2) NULL DEFAULT '',Cuenta VARCHAR(10) NULL DEFAULT '',NombreContacto VARCHAR(50) NULL DEFAULT '',MailContacto VARCHAR(100) NULL DEFAULT '',Telefono1Contacto VARCHAR(15) NULL DEFAULT '',Telefono2Contacto VARCHAR(15) NULL DEFAULT '',FaxContacto1 VARCHAR(15) NULL DEFAULT '',CuentaContable VARCHAR(7) NOT NULL DEFAULT '',PRIMARY KEY (Codigo))COLLATE=utf8_general_ci ENGINE = InnoDB ROW_FORMAT = COMPACT;"
        ' Codigo is the primary key, as on tpv_clientes, so duplicate supplier codes are rejected.
        ' Mail allows 50 characters here against 128 for customers.
        dbCommand.ExecuteNonQuery()

        '- TABLA DE RANKING DE VENTAS
        lblDetalle.Text = "CREANDO TABLA DE ranking ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_ranking (descripcion VARCHAR(250) NOT NULL DEFAULT '',cantidad DOUBLE NOT NULL DEFAULT '0',importe DOUBLE NOT NULL DEFAULT '0',tipo VARCHAR(250) NOT NULL DEFAULT '')ENGINE = InnoDB;"
        ' DOUBLE without precision keeps full floating-point values for cantidad and importe.
        dbCommand.ExecuteNonQuery()

        '- TABLA DE TARAS
        lblDetalle.Text = "CREANDO TABLA DE taras y devoluciones ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_taras (id INT(11) NOT NULL,ean13 VARCHAR(15) NOT NULL,nombre VARCHAR(255) NOT NULL,cantidad INT(11) NOT NULL,motivo VARCHAR(150) NOT NULL DEFAULT '',tienda VARCHAR(50) NOT NULL)ENGINE = InnoDB;"
        ' Every column except motivo is NOT NULL without a default, so inserts must supply id,
        ' ean13, nombre, cantidad and tienda; referencia and fecha are added later by
        ' Modificar_Tablas.
        dbCommand.ExecuteNonQuery()

        '- TABLA DE TARJETAS DE REGALO
        lblDetalle.Text = "CREANDO TABLA DE tarjetas de regalo ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_tarjetas_regalo (codigo VARCHAR(20) NOT NULL DEFAULT '',fecha_creacion DATE NOT NULL DEFAULT '0000-00-00',valor DOUBLE(5,2) NOT NULL DEFAULT '0.00',importe_inicial DOUBLE(5,2) NOT NULL DEFAULT '0.00')ENGINE = InnoDB;"
        ' valor and importe_inicial are DOUBLE(5,2), so a card cannot hold more than 999.99.
        dbCommand.ExecuteNonQuery()

        '- TABLA DE TICKETS
        lblDetalle.Text = "CREANDO TABLA DE tickets ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_tickets (CodigoBarras VARCHAR(12) NOT NULL DEFAULT '',Ticket INT(11) NOT NULL DEFAULT 0,Fecha DATE NOT NULL DEFAULT '0000-00-00',Hora VARCHAR(5) NOT NULL DEFAULT '',Vendedor VARCHAR(4) NOT NULL DEFAULT '',Cliente INT(10) NOT NULL DEFAULT 0,Total DOUBLE(10,2) NOT NULL DEFAULT 0.00,Efectivo DOUBLE(10,2) NOT NULL DEFAULT 0.00,Tarjeta DOUBLE(10,2) NOT NULL DEFAULT 0.00,Vale DOUBLE(10,2) NOT NULL DEFAULT 0.00,Paypal DOUBLE(10,2) NOT NULL DEFAULT 0.00,TarjetaTienda DOUBLE(10,2) NOT NULL DEFAULT 0.00,Devolucion DOUBLE(10,2) NOT NULL DEFAULT 0.00,Tienda VARCHAR(128) NOT NULL DEFAULT '',Caja VARCHAR(128) NOT NULL DEFAULT '',PRIMARY KEY (CodigoBarras))COLLATE=latin1_swedish_ci ENGINE = InnoDB;"
        ' CodigoBarras is the primary key, so a second ticket with the same barcode is rejected.
        ' It is created 12 characters wide and widened to 50 by Modificar_Tablas. Vendedor is
        ' VARCHAR(4), the same width as tpv_vendedores.Codigo.
        dbCommand.ExecuteNonQuery()

        '- TABLA DE TICKETS CANCELADOS
        lblDetalle.Text = "CREANDO TABLA DE tickets cancelados ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_tickets_cancelados (CodigoBarras VARCHAR(12) NOT NULL DEFAULT '',Ticket INT(11) NOT NULL DEFAULT 0,Fecha DATE NOT NULL DEFAULT '0000-00-00',Hora VARCHAR(5) NOT NULL DEFAULT '',Vendedor VARCHAR(4) NOT NULL DEFAULT '',Cliente INT(10) NOT NULL DEFAULT 0,Total DOUBLE(10,2) NOT NULL DEFAULT 0.00,Efectivo DOUBLE(10,2) NOT NULL DEFAULT 0.00,Tarjeta DOUBLE(10,2) NOT NULL DEFAULT 0.00,Vale DOUBLE(10,2) NOT NULL DEFAULT 0.00,Paypal DOUBLE(10,2) NOT NULL DEFAULT 0.00,TarjetaTienda DOUBLE(10,2) NOT NULL DEFAULT 0.00,Devolucion DOUBLE(10,2) NOT NULL DEFAULT 0.00,Tienda VARCHAR(128) NOT NULL DEFAULT '',Caja VARCHAR(128) NOT NULL DEFAULT '',PRIMARY KEY (CodigoBarras))COLLATE=latin1_swedish_ci ENGINE = InnoDB;"
        ' Identical to tpv_tickets, including the primary key on CodigoBarras.
        dbCommand.ExecuteNonQuery()


        '- TABLA DE TICKETS LINEAS
        lblDetalle.Text = "CREANDO TABLA DE líneas de tickets ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_tickets_lineas (BarrasTicket VARCHAR(12) NOT NULL DEFAULT '',Ticket INT(11) NOT NULL DEFAULT 0,Linea INT(3) NOT NULL DEFAULT 0,Fecha DATE NOT NULL DEFAULT '0000-00-00',Cliente INT(10) NOT NULL DEFAULT 0,CodigoBarras VARCHAR(13) NOT NULL DEFAULT '',CodigoArticulo VARCHAR(13) NOT NULL DEFAULT '',Referencia VARCHAR(13) NOT NULL DEFAULT '',Descripcion VARCHAR(250) NOT NULL DEFAULT '',Familia INT(11) NOT NULL DEFAULT 0,Proveedor INT(10) NOT NULL DEFAULT 0,Coste DOUBLE(10,3) NOT NULL DEFAULT 0.000,TipoIVA INT(2) NOT NULL DEFAULT 0,PVP DOUBLE(10,3) NOT NULL DEFAULT 0.000,Cantidad DOUBLE(10,2) NOT NULL DEFAULT 0.00,PrecioVenta DOUBLE(10,3) NOT NULL DEFAULT 0.000,Descuento DOUBLE(5,2) NOT NULL DEFAULT 0.00,Id INT(11) NOT NULL DEFAULT 0,Id_combinacion INT(11) NOT NULL DEFAULT 0,Tienda VARCHAR(128) NOT NULL DEFAULT '',Caja VARCHAR(128) NOT NULL DEFAULT '')COLLATE=latin1_swedish_ci ENGINE = InnoDB;"
        ' No key, so lines are told apart only by BarrasTicket and Linea. Descuento is DOUBLE(5,2)
        ' and Cantidad keeps two decimals.
        dbCommand.ExecuteNonQuery()

        '- TABLA DE TICKETS LINEAS CANCELADOS
        lblDetalle.Text = "CREANDO TABLA DE líneas de tickets cancelados ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_tickets_lineas_cancelados (BarrasTicket VARCHAR(12) NOT NULL DEFAULT '',Ticket INT(11) NOT NULL DEFAULT 0,Linea INT(3) NOT NULL DEFAULT 0,Fecha DATE NOT NULL DEFAULT '0000-00-00',Cliente INT(10) NOT NULL DEFAULT 0,CodigoBarras VARCHAR(13) NOT NULL DEFAULT '',CodigoArticulo VARCHAR(13) NOT NULL DEFAULT '',Referencia VARCHAR(13) NOT NULL DEFAULT '',Descripcion VARCHAR(250) NOT NULL DEFAULT '',Familia INT(11) NOT NULL DEFAULT 0,Proveedor INT(10) NOT NULL DEFAULT 0,Coste DOUBLE(10,3) NOT NULL DEFAULT 0.000,TipoIVA INT(2) NOT NULL DEFAULT 0,PVP DOUBLE(10,3) NOT NULL DEFAULT 0.000,Cantidad DOUBLE(10,2) NOT NULL DEFAULT 0.00,PrecioVenta DOUBLE(10,3) NOT NULL DEFAULT 0.000,Descuento DOUBLE(5,2) NOT NULL DEFAULT 0.00,Id INT(11) NOT NULL DEFAULT 0,Id_combinacion INT(11) NOT NULL DEFAULT 0,Tienda VARCHAR(128) NOT NULL DEFAULT '',Caja VARCHAR(128) NOT NULL DEFAULT '')COLLATE=latin1_swedish_ci ENGINE = InnoDB;"
        ' Identical to tpv_tickets_lineas.
        dbCommand.ExecuteNonQuery()

        '- TABLA DE ENTRADAS SALIDAS
        lblDetalle.Text = "CREANDO TABLA DE entradas / salidas ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_entradassalidas (id INT(11) NOT NULL  AUTO_INCREMENT,nombre VARCHAR(128) NOT NULL DEFAULT '',hora INT(11) NOT NULL DEFAULT 0,minuto INT(11) NOT NULL DEFAULT 0,fecha DATE NOT NULL DEFAULT '0000-00-00',tipo VARCHAR(1) NOT NULL DEFAULT '',tienda VARCHAR(128) NOT NULL DEFAULT '',UNIQUE INDEX id (id))COLLATE=latin1_swedish_ci ENGINE = InnoDB AUTO_INCREMENT = 1;"
        ' AUTO_INCREMENT = 1, so ids start at 1.
        dbCommand.ExecuteNonQuery()

        '- TABLA DE TIENDAS
        lblDetalle.Text = "CREANDO TABLA DE tiendas ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_tiendas (id INT(11) NOT NULL  AUTO_INCREMENT,nombre VARCHAR(128) NOT NULL DEFAULT '',NumeroTicket INT(11) NOT NULL DEFAULT 0,Cabecera1 VARCHAR(50) NOT NULL DEFAULT '',Cabecera2 VARCHAR(50) NOT NULL DEFAULT '',Cabecera3 VARCHAR(50) NOT NULL DEFAULT '',Cabecera4 VARCHAR(50) NOT NULL DEFAULT '',Cabecera5 VARCHAR(50) NOT NULL DEFAULT '',Pie1 VARCHAR(50) NOT NULL DEFAULT '',Pie2 VARCHAR(50) NOT NULL DEFAULT '',Pie3 VARCHAR(50) NOT NULL DEFAULT '',Pie4 VARCHAR(50) NOT NULL DEFAULT '',Pie5 VARCHAR(50) NOT NULL DEFAULT '',Pie6 VARCHAR(50) NOT NULL DEFAULT '',Pie7 VARCHAR(50) NOT NULL DEFAULT '',Pie8 VARCHAR(50) NOT NULL DEFAULT '',Impresora VARCHAR(100) NOT NULL DEFAULT '',CopiasVales INT(5) NOT NULL DEFAULT 1,CopiasConTarjeta INT(5) NOT NULL DEFAULT 1,UNIQUE INDEX id (id))COLLATE=latin1_swedish_ci ENGINE = InnoDB AUTO_INCREMENT = 4;"
        ' AUTO_INCREMENT = 4, so the first store inserted into a new table gets id 4. Pie9 to
        ' Pie16 and the other store columns are added by Modificar_Tablas.
        dbCommand.ExecuteNonQuery()

        '- TABLA DE USUARIOS
        lblDetalle.Text = "CREANDO TABLA DE usuarios ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_usuarios (id INT(5) NOT NULL  AUTO_INCREMENT,nombre VARCHAR(50) NOT NULL DEFAULT '',password VARCHAR(15) NOT NULL DEFAULT '',tipo INT(5) NOT NULL DEFAULT 1,UNIQUE INDEX id (id))COLLATE=latin1_swedish_ci ENGINE = InnoDB AUTO_INCREMENT = 2;"
        ' AUTO_INCREMENT = 2, and tipo defaults to 1. The administrator row that Crear_Tablas
        ' inserts sets tipo 0 instead.
        dbCommand.ExecuteNonQuery()
        Application.DoEvents()

        '- TABLA DE VALES
        lblDetalle.Text = "CREANDO TABLA DE vales ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_vales (CodigoBarras VARCHAR(12) NOT NULL DEFAULT '',Vale INT(11) NOT NULL DEFAULT 0,Fecha DATE NOT NULL DEFAULT '0000-00-00',Hora VARCHAR(5) NOT NULL DEFAULT '',Vendedor VARCHAR(4) NOT NULL DEFAULT '',Cliente INT(10) NOT NULL DEFAULT 0,Total DOUBLE(10,2) NOT NULL DEFAULT 0.00,Tienda VARCHAR(128) NOT NULL DEFAULT '',Caja VARCHAR(128) NOT NULL DEFAULT '',TotalOriginal DOUBLE(10,2) NOT NULL DEFAULT 0.00,PRIMARY KEY (CodigoBarras))COLLATE=latin1_swedish_ci ENGINE = InnoDB;"
        ' The vale barcode stays 12 characters wide; Modificar_Tablas widens only the ticket,
        ' ticket line and pendientes barcodes.
        dbCommand.ExecuteNonQuery()

        '- TABLA DE VENDEDORES
        lblDetalle.Text = "CREANDO TABLA DE vendedores ..."
        Application.DoEvents()
        '- creamos la tabla
        dbCommand.CommandText = "CREATE TABLE IF NOT EXISTS tpv_vendedores (Codigo VARCHAR(4) NOT NULL DEFAULT '',Descripcion VARCHAR(30) NOT NULL DEFAULT '',Tienda VARCHAR(128) NOT NULL DEFAULT '',PRIMARY KEY (Codigo))COLLATE=latin1_swedish_ci ENGINE = InnoDB;"
        ' Codigo is a 4-character primary key, so each seller code appears once.
        dbCommand.ExecuteNonQuery()
        Application.DoEvents()

        ' On a new database most checks in Modificar_Tablas find their column missing, because the
        ' CREATEs above leave those columns out, so the first run adds them all.
        Modificar_Tablas()

        lblDetalle.Text = "COMPROBACIÓN DE TABLAS FINALIZADA"
        Application.DoEvents()
        ' FlagReloj is set before the timer starts, so the tick handler reads this value.
        FlagReloj = 2
        ' 2000 milliseconds, so the first tick comes two seconds after the timer is enabled.
        Timer1.Interval = 2000
        Timer1.Enabled = True


    End Sub

    ''' <summary>
    ''' CONTROL 2: prepares a new database (at start when tpv_tiendas is missing, or from the menu
    ''' "Crear tablas"). Creates and updates the tables as Comprobar_Tablas does; when tpv_usuarios
    ''' is empty it adds the first administrator with id 1, as the table's counter starts at 2; when
    ''' tpv_formaspago is empty, the payment method "00" Contado, which the customer card selects by
    ''' name and the imports give to the customers and suppliers they create; and the single row of
    ''' tpv_parametros when there is none.
    ''' </summary>
    Private Sub Crear_Tablas()
        ' Comprobar_Tablas runs first, so every table and the fecha_sincronizacion column exist
        ' before the inserts below. By the time they run, it has already started Timer1.
        Comprobar_Tablas()
        ' The two ? placeholders take the two parameters added below, in that order. The SELECT
        ' FROM DUAL with WHERE NOT EXISTS inserts only when tpv_usuarios has no row at all, so a
        ' rerun, or any database that already has a user, inserts nothing, even if no row has id
        ' 1. tipo 0 replaces the column's default of 1.
        dbCommand.CommandText = "INSERT INTO tpv_usuarios (id,nombre,password,tipo) SELECT 1,?,?,0 FROM DUAL WHERE NOT EXISTS (SELECT id FROM tpv_usuarios)"
        ' dbCommand is shared, so parameters left on it by earlier statements are cleared before
        ' this one binds its own.
        dbCommand.Parameters.Clear()
        dbCommand.Parameters.AddWithValue("nombre", "Administrador")
        dbCommand.Parameters.AddWithValue("password", "admin")
        dbCommand.ExecuteNonQuery()
        ' Inserts only when tpv_formaspago is empty. A table that already holds any other Clave
        ' gets no '00' row, even though tpv_clientes defaults FormaPago to '00'.
        dbCommand.CommandText = "INSERT INTO tpv_formaspago (Clave,Descripcion) SELECT ?,? FROM DUAL WHERE NOT EXISTS (SELECT Clave FROM tpv_formaspago)"
        dbCommand.Parameters.Clear()
        dbCommand.Parameters.AddWithValue("Clave", "00")
        dbCommand.Parameters.AddWithValue("Descripcion", "Contado")
        dbCommand.ExecuteNonQuery()
        ' Cleared so that the parameter-free INSERT below, and any later statement on the shared
        ' command, does not carry these two values.
        dbCommand.Parameters.Clear()
        ' Los parámetros se guardan con UPDATE sobre su única fila: una base nueva la recibe vacía.
        dbCommand.CommandText = "INSERT INTO tpv_parametros (fecha_sincronizacion) SELECT NOW() FROM DUAL WHERE NOT EXISTS (SELECT 1 FROM tpv_parametros)"
        dbCommand.ExecuteNonQuery()
        ' Overwrites the finish message that Comprobar_Tablas has already shown. Timer1 was
        ' enabled before this point.
        lblDetalle.Text = "CREACIÓN DE TABLAS FINALIZADA"
    End Sub

End Class
