#!/bin/bash
# stubs/mail/setup.sh - local mail servers for running and testing dallanor.
#
# Installs Debian's dovecot (IMAP, POP3) and postfix (SMTP), configures them for ONE local
# mail user and (re)starts them. Run as root; safe to run again (it rewrites the same settings
# and restarts the daemons). Everything listens on 127.0.0.1 only:
#
#   user / password   dallanor / dallanor       (address dallanor@localhost)
#   IMAP              127.0.0.1:993  TLS         (also 143, STARTTLS)
#   POP3              127.0.0.1:110  plain       (also 995, TLS)
#   SMTP              127.0.0.1:465  TLS from the first byte (smtps), AUTH LOGIN/PLAIN
#                     (also 25, plain, no AUTH, from 127.0.0.1)
#
# TLS uses the machine's self-signed certificate (ssl-cert's snakeoil), so clients must not
# verify it. Nothing leaves this machine: every recipient, of any domain, is rewritten to
# dallanor@localhost and delivered to /home/dallanor/Maildir, which dovecot reads; any other
# transport is an error. Logs: /var/log/dovecot.log and /var/log/postfix.log.
set -euo pipefail

MAILUSER=dallanor
MAILPASS=dallanor

# --- packages ---------------------------------------------------------------------------
PKGS="postfix dovecot-imapd dovecot-pop3d ssl-cert"
MISSING=$(for p in $PKGS; do dpkg-query -W -f='${Status}' $p 2>/dev/null | grep -q 'ok installed' || echo $p; done)
if [ -n "$MISSING" ]; then
  echo "postfix postfix/main_mailer_type select Local only" | debconf-set-selections
  echo "postfix postfix/mailname string localhost" | debconf-set-selections
  apt-get update -qq
  DEBIAN_FRONTEND=noninteractive apt-get install -y -qq $PKGS
fi
[ -f /etc/ssl/certs/ssl-cert-snakeoil.pem ] || make-ssl-cert generate-default-snakeoil

# --- the one user -----------------------------------------------------------------------
id "$MAILUSER" >/dev/null 2>&1 || useradd -m -s /usr/sbin/nologin "$MAILUSER"
echo "$MAILUSER:$MAILPASS" | chpasswd
install -d -o "$MAILUSER" -g "$MAILUSER" -m 700 /home/$MAILUSER/Maildir \
  /home/$MAILUSER/Maildir/{cur,new,tmp}

# --- dovecot ----------------------------------------------------------------------------
# Passwords from a file of its own (not PAM); the user's uid and home from /etc/passwd.
sed -i 's/^!include auth-system.conf.ext/#!include auth-system.conf.ext/' /etc/dovecot/conf.d/10-auth.conf
echo "$MAILUSER:{PLAIN}$MAILPASS" > /etc/dovecot/users
chown root:dovecot /etc/dovecot/users && chmod 640 /etc/dovecot/users
cat > /etc/dovecot/local.conf <<'EOF'
# Written by stubs/mail/setup.sh
listen = 127.0.0.1
protocols = imap pop3
log_path = /var/log/dovecot.log
ssl = yes
ssl_cert = </etc/ssl/certs/ssl-cert-snakeoil.pem
ssl_key = </etc/ssl/private/ssl-cert-snakeoil.key
disable_plaintext_auth = no
auth_mechanisms = plain login
mail_location = maildir:~/Maildir
passdb {
  driver = passwd-file
  args = scheme=PLAIN username_format=%n /etc/dovecot/users
}
userdb {
  driver = passwd
}
service auth {
  unix_listener /var/spool/postfix/private/auth {
    mode = 0660
    user = postfix
    group = postfix
  }
}
EOF

# --- postfix ----------------------------------------------------------------------------
echo localhost > /etc/mailname
echo '/.*/ dallanor@localhost' > /etc/postfix/virtual_regexp
postconf -e \
  'myhostname = localhost' 'mydomain = localdomain' 'myorigin = localhost' \
  'mydestination = localhost, localhost.localdomain' \
  'inet_interfaces = 127.0.0.1' 'inet_protocols = ipv4' 'mynetworks = 127.0.0.0/8' \
  'relayhost =' 'home_mailbox = Maildir/' 'mailbox_command =' \
  'virtual_alias_maps = regexp:/etc/postfix/virtual_regexp' 'virtual_alias_domains =' \
  'default_transport = error:nothing leaves this machine' \
  'relay_transport = error:nothing leaves this machine' \
  'smtpd_tls_cert_file = /etc/ssl/certs/ssl-cert-snakeoil.pem' \
  'smtpd_tls_key_file = /etc/ssl/private/ssl-cert-snakeoil.key' \
  'smtpd_sasl_type = dovecot' 'smtpd_sasl_path = private/auth' \
  'maillog_file = /var/log/postfix.log'
postconf -M 'smtps/inet=smtps inet n - n - - smtpd'
postconf -P 'smtps/inet/syslog_name=postfix/smtps' 'smtps/inet/smtpd_tls_wrappermode=yes' \
  'smtps/inet/smtpd_sasl_auth_enable=yes' \
  'smtps/inet/smtpd_relay_restrictions=permit_sasl_authenticated,permit_mynetworks,reject'
postconf -M 'postlog/unix-dgram=postlog unix-dgram n - n - 1 postlogd'
postconf -F '*/*/chroot = n'
newaliases

# --- (re)start --------------------------------------------------------------------------
if pidof dovecot >/dev/null; then doveadm stop || true; sleep 1; fi
dovecot
if postfix status >/dev/null 2>&1; then postfix stop || true; sleep 1; fi
postfix start
echo "mail servers up: IMAP 127.0.0.1:993 (TLS), POP3 :110, SMTP :465 (TLS), user $MAILUSER/$MAILPASS"
