#!/usr/bin/env bash
# Writes, in Mono's registry folder ($MONO_REGISTRY_PATH), what the program reads from the
# registry of a machine with its outside programs installed:
# - HKLM\SOFTWARE\MechWorks\DBWorks StandAlone\98, InstallationPath = the folder given, where the
#   program looks for its PKZIP;
# - HKCR\<ext> and HKCR\<ext>file\DefaultIcon for the document types whose icons the manual view
#   shows (the icons come from the shell32 stand-in).
set -euo pipefail
value() { mkdir -p "$1" && printf '<values>\n<value name="%s"\ntype="string">%s</value>\n</values>\n' "$2" "$3" > "$1/values.xml"; }
value "$MONO_REGISTRY_PATH/LocalMachine/software/mechworks/dbworks standalone/98" InstallationPath "$1"
for ext in doc docx xls xlsx pdf idw iam ipt ipn; do
  value "$MONO_REGISTRY_PATH/ClassesRoot/.$ext" "" "${ext}file"
  value "$MONO_REGISTRY_PATH/ClassesRoot/${ext}file/defaulticon" "" "shell32.dll,0"
done
