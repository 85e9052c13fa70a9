-- Опубликованные версии приложения и их файлы (читает DB_App)
CREATE TABLE IF NOT EXISTS app_version (
    id serial PRIMARY KEY,
    version text NOT NULL UNIQUE
);

CREATE TABLE IF NOT EXISTS app_file (
    id serial PRIMARY KEY,
    version_id integer NOT NULL REFERENCES app_version (id) ON DELETE CASCADE,
    name text NOT NULL,
    data bytea NOT NULL
);
