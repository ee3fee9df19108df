#!/usr/bin/env bash
# Starts the real servers that the program's jobs talk to, on 127.0.0.1 only: vsftpd on port 2121
# for FTP and OpenSSH's sshd on port 15620 for SFTP, each with a local account whose name and
# password are the settings' defaults (src/My Project/Settings.Designer.vb). Running it twice does no harm.
set -e
here=$(cd "$(dirname "$0")" && pwd)

account() {
    id "$1" >/dev/null 2>&1 || useradd -m -s /bin/bash "$1"
    echo "$1:$2" | chpasswd
}
listening() {
    (exec 3<>"/dev/tcp/127.0.0.1/$1") 2>/dev/null
}

account appftp appftp-pass
account appsftp appsftp-pass

if ! listening 2121; then
    mkdir -p /var/run/vsftpd/empty
    /usr/sbin/vsftpd "$here/vsftpd.conf"
fi
if ! listening 15620; then
    mkdir -p /run/sshd
    ssh-keygen -A >/dev/null
    /usr/sbin/sshd -p 15620 -o ListenAddress=127.0.0.1 -o PasswordAuthentication=yes -o PidFile=/run/sshd-app.pid
fi
for port in 2121 15620; do
    for _ in $(seq 50); do listening $port && break; sleep 0.1; done
    listening $port || { echo "servers.sh: nothing listens on 127.0.0.1:$port" >&2; exit 1; }
done
echo "servers.sh: vsftpd on 127.0.0.1:2121, sshd on 127.0.0.1:15620"
