' Lets tests/CmdPdv.Tests reach Module1's globals and the forms' controls (Friend), so a test can begin
' behind the licence check: it sets the state Form1 would have set and opens the display form itself.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("CmdPdv.Tests")>
