#!/bin/bash
# Starts the stand-in for the SMS service's HTTP API (006_SendMessage) on 127.0.0.1:18006 in the
# background; does nothing when it already answers; returns once it answers.
# Store (balances.tsv, messages.tsv): /tmp/mc-smsapi. Accounts: accounts.txt beside this file.
cd "$(dirname "$0")"
up() { curl -s -m 2 -d '' http://127.0.0.1:18006/api.php | grep -q '<error>'; }
up && exit 0
[ -f bin/Debug/SmsApi.dll ] || dotnet build SmsApi.csproj -nologo -v q -clp:ErrorsOnly >&2 || exit 1
mkdir -p /tmp/mc-smsapi
nohup dotnet bin/Debug/SmsApi.dll "$PWD/accounts.txt" >>/tmp/mc-smsapi/log 2>&1 &
for i in $(seq 1 60); do up && exit 0; sleep 0.5; done
echo "SMS API stand-in did not answer on 127.0.0.1:18006" >&2; exit 1
