' Lets the VB tests (tests/Elledex.VbTests) reach the wizard and MainForm's controls, which are Friend.
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Elledex.VbTests")>
