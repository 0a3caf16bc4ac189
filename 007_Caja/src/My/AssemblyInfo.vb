' Las pruebas de la parte (CajaTests) leen y ponen el estado compartido de la caja (AppGlobals), que es Friend.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("CajaTests")>
