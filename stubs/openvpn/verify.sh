#!/bin/sh
# auth-user-pass-verify script of the OpenVPN server stand-in: lets in a user name and password
# that the account service stand-in holds (../ElriNor/accounts.txt: address, password, paid until).
user=$(sed -n 1p "$1")
pass=$(sed -n 2p "$1")
awk -F '\t' -v u="$user" -v p="$pass" 'tolower($1) == tolower(u) && $2 == p { found = 1 } END { exit !found }' ../ElriNor/accounts.txt
