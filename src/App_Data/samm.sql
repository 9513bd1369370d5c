create table doc_itemDocumento (id integer primary key, company integer, id_documento integer, active integer, cantidad_planeado real, id_catalogo integer);
create table cat_catalogo_bodega (id integer primary key, company integer, id_catalogo integer, existencia real);
