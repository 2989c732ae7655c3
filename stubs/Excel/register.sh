#!/bin/bash
# Stand-in for the registration the Excel installer (a Windows program that can't be had here)
# makes: HKEY_CLASSES_ROOT\Excel.Application and its CurVer key, whose default value
# "Excel.Application.<version>" IsExcelInstalled reads. Version 11 (the default) keeps the
# program's export at .xls; 12 or more switches it to .xlsx.
#
# Mono keeps HKEY_CLASSES_ROOT in files under its machine store: $MONO_REGISTRY_PATH if set,
# otherwise /etc/mono/registry (writable by root). Key names are stored lower-cased.
#
# Usage: register.sh [VERSION]     register (default version 11)
#        register.sh -u            remove the registration again
set -e

store="${MONO_REGISTRY_PATH:-/etc/mono/registry}"
key="$store/ClassesRoot/excel.application"

if [ "$1" = "-u" ]; then
    rm -rf "$key"
    echo "removed $key"
    exit 0
fi

version="${1:-11}"
case "$version" in
    ''|*[!0-9]*) echo "register.sh: version must be a number, got '$version'" >&2; exit 2 ;;
esac

write_default() {   # $1 = key folder, $2 = default value
    mkdir -p "$1"
    printf '<values>\n<value name=""\ntype="string">%s</value>\n</values>\n' "$2" > "$1/values.xml"
}

write_default "$key" "Excel stand-in"
write_default "$key/curver" "Excel.Application.$version"
echo "registered HKEY_CLASSES_ROOT\\Excel.Application\\CurVer = Excel.Application.$version in $key"
