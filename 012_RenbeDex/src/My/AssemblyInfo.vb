' The tests of AppTests reach the Friend members of the forms and helpers.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("AppTests")>
