' Lets tests/ImpPdv.Tests reach Module1's globals (Friend), so a test can begin behind Form1's start-up
' (its one argument, the installed build's version): it sets the state Form1_Load would have set.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("ImpPdv.Tests")>
