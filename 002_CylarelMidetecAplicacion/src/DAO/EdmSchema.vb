' The legacy ObjectContext (ZenveNiaEntities) maps only the EdmEntityType classes of an assembly
' that declares EdmSchema.
<Assembly: Global.System.Data.Objects.DataClasses.EdmSchemaAttribute()>
