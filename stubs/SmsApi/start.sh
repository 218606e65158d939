#!/bin/bash
# Starts the stand-in for the SMS service's HTTP API (006_SendMessage) on 127.0.0.1:18006 in the
# background; does nothing when it already answers; returns once it answers.
# Store (balances.tsv, messages.tsv): /tmp/mc-smsapi. Accounts: accounts.txt beside this file.
cd "$(dirname "$0")"
up() { timeout 3 bash -c 'exec 3<>/dev/tcp/127.0.0.1/18006 &&
  printf "POST /api.php HTTP/1.0\r\nHost: 127.0.0.1\r\nContent-Length: 0\r\n\r\n" >&3 && grep -q "<error>" <&3' 2>/dev/null; }
up && exit 0
[ -f bin/Debug/SmsApi.dll ] || dotnet build SmsApi.csproj -nologo -v q -clp:ErrorsOnly >&2 || exit 1
mkdir -p /tmp/mc-smsapi
nohup dotnet bin/Debug/SmsApi.dll "$PWD/accounts.txt" >>/tmp/mc-smsapi/log 2>&1 &
for i in $(seq 1 60); do up && exit 0; sleep 0.5; done
echo "SMS API stand-in did not answer on 127.0.0.1:18006" >&2; exit 1
