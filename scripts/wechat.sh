# The WeChat service's outside hosts, sourced by test.sh and start.sh: the names the program
# holds (service.example for the web service, db.example for its MariaDB) reach this machine, and
# MariaDB holds the wpm database, its wpm_user table and the account frm_Ownerreg3 connects with.
# MariaDB is started only when nothing listens on 3306; wpm_started is then set.
for h in service.example db.example; do grep -qw "$h" /etc/hosts || echo "127.0.0.1 $h" >> /etc/hosts; done
wpm_started=
if ! (exec 3<>/dev/tcp/127.0.0.1/3306) 2>/dev/null; then
  service mariadb start > /dev/null && wpm_started=1
fi
mariadb -e "create database if not exists wpm character set utf8mb4;
  create table if not exists wpm.wpm_user (openid varchar(100) not null primary key, name varchar(100) null);
  create user if not exists '<DB_USER>'@'%' identified by '<DB_PASSWORD>';
  grant all on wpm.* to '<DB_USER>'@'%'"
