' The tests (tests/LanleTorTests.vb) drive the wizards through their own controls and the module's state.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Tests")>
