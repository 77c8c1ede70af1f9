#!/usr/bin/env bash
# Local servers for the event-rule tests (tests/006_ReportRunner.Tests/EventsTests.vb), as root:
# POP3 127.0.0.1:1110 and IMAP 127.0.0.1:1143 (dovecot), SMTP 127.0.0.1:2525 (aiosmtpd, delivering into the same
# mailbox), PostgreSQL 127.0.0.1:5439 with database "events" reached through unixODBC's PostgreSQL driver.
set -e
# the packages are installed by .ci/run
W=/tmp/events-mail
mkdir -p $W/dovecot $W/mail/testuser/Maildir/{cur,new,tmp} $W/mail/testuser/Maildir/.Sent/{cur,new,tmp}
chown -R nobody:nogroup $W/mail
echo "testuser:{PLAIN}secret" > $W/dovecot/users
cat > $W/dovecot/dovecot.conf <<CONF
protocols = imap pop3
listen = 127.0.0.1
base_dir = $W/dovecot/run
state_dir = $W/dovecot/state
log_path = $W/dovecot/dovecot.log
ssl = no
disable_plaintext_auth = no
auth_mechanisms = plain login
mail_location = maildir:$W/mail/%u/Maildir
pop3_uidl_format = %08Xu%08Xv
passdb {
  driver = passwd-file
  args = scheme=PLAIN username_format=%u $W/dovecot/users
}
userdb {
  driver = static
  args = uid=nobody gid=nogroup home=$W/mail/%u
}
service imap-login {
  inet_listener imap {
    port = 1143
  }
  inet_listener imaps {
    port = 0
  }
}
service pop3-login {
  inet_listener pop3 {
    port = 1110
  }
  inet_listener pop3s {
    port = 0
  }
}
CONF
(exec 3<>/dev/tcp/127.0.0.1/1110) 2>/dev/null || dovecot -c $W/dovecot/dovecot.conf
(exec 3<>/dev/tcp/127.0.0.1/2525) 2>/dev/null || setsid /usr/bin/python3 -m aiosmtpd -n -l 127.0.0.1:2525 -c aiosmtpd.handlers.Mailbox $W/mail/testuser/Maildir > $W/smtpd.log 2>&1 < /dev/null &
P=/tmp/events-pg
mkdir -p $P && chown postgres $P
[ -d $P/data ] || su postgres -c "/usr/lib/postgresql/15/bin/initdb -D $P/data -A trust -U postgres" > $P/initdb.log
(exec 3<>/dev/tcp/127.0.0.1/5439) 2>/dev/null || su postgres -c "/usr/lib/postgresql/15/bin/pg_ctl -D $P/data -o '-p 5439 -k $P -c listen_addresses=127.0.0.1' -l $P/pg.log start" > /dev/null
for i in $(seq 20); do psql -h 127.0.0.1 -p 5439 -U postgres -c "select 1" postgres >/dev/null 2>&1 && break; sleep 1; done
psql -h 127.0.0.1 -p 5439 -U postgres -tc "select 1 from pg_database where datname = 'events'" postgres | grep -q 1 || psql -h 127.0.0.1 -p 5439 -U postgres -c "create database events" postgres >/dev/null
for i in $(seq 20); do (exec 3<>/dev/tcp/127.0.0.1/2525) 2>/dev/null && break; sleep 1; done
