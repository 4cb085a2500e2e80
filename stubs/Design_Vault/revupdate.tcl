# Stand-in for revupdate.tcl of the OrCAD/Cadence install, which writes the title block into the
# design and can't be had here. It writes the values it receives, one a line, into a text file
# beside the design: <design>.revupdate.txt, so a run can be read. The arguments are the design
# file, then tech name, cell, view, project and library path.
set out [open "[lindex $argv 0].revupdate.txt" w]
foreach value $argv {
    puts $out $value
}
close $out
