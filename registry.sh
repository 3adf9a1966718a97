#!/usr/bin/env bash
# Writes, in Mono's registry folder ($MONO_REGISTRY_PATH), the key where the program looks for
# its PKZIP: HKLM\SOFTWARE\MechWorks\DBWorks StandAlone\98, InstallationPath = the folder given.
set -euo pipefail
key="$MONO_REGISTRY_PATH/LocalMachine/software/mechworks/dbworks standalone/98"
mkdir -p "$key"
printf '<values>\n<value name="InstallationPath"\ntype="string">%s</value>\n</values>\n' "$1" > "$key/values.xml"
